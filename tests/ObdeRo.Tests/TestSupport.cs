using System;
using System.Collections.Generic;
using System.Configuration;
using System.Configuration.Internal;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using ObdeRo.App_Code;
using Xunit;

namespace ObdeRo.Tests
{
    /// <summary>
    /// The world of one test: the program's settings (App.config), a fresh local database
    /// (LocalDatabase.EnsureCreated, optionally with the sample rows of stubs/SampleData) in a temp
    /// folder that is also the working folder, a signed-out session, and a watchdog that closes any
    /// window left modal and fails the test. Dispose closes the forms and waits for the background
    /// syncs the program started. Every test class derives from it.
    /// </summary>
    public abstract class TestEnv : IDisposable
    {
        internal static readonly string Today = DateTime.Now.ToString("MM/dd/yyyy");
        internal static readonly string BinDir = Path.GetDirectoryName(typeof(TestEnv).Assembly.Location);
        static Configuration config;

        internal readonly string Dir;
        readonly string savedCwd = Directory.GetCurrentDirectory();
        readonly Dictionary<string, string> savedSettings = new Dictionary<string, string>();
        readonly Dialogs watchdog = new Dialogs(watchOnly: true);
        readonly int busyThreads = BusyPoolThreads();

        /// <summary>blid given: signed in as employee 1 of organisation 28 at that location.</summary>
        protected TestEnv(bool sampleRows = false, string blid = null)
        {
            UseProgramConfig();
            Dir = Path.Combine(Path.GetTempPath(), "obdero-test-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(Path.Combine(Dir, "Files"));
            Directory.CreateDirectory(Path.Combine(Dir, "Other"));
            File.Copy(Path.Combine(BinDir, "Other", "GranSec.png"), Path.Combine(Dir, "Other", "GranSec.png"));
            Directory.SetCurrentDirectory(Dir);
            UseDatabase(Path.Combine(Dir, "RMSWebCE.sdf"));
            LocalDatabase.EnsureCreated();
            if (sampleRows)
            {
                Stubs.SampleData.Load(SQLCEHelper.filepath);
                // A test begins as a registered install: the subscriber check is already met.
                Sql("INSERT INTO SubscriberInfo (SubCode,DBName,ConnectionString) VALUES ('TEST','RMSLive','Data Source=127.0.0.1;Initial Catalog=RMSLive')");
            }
            SessionVariables.EmpID = null;
            SessionVariables.OrgID = null;
            SessionVariables.BLID = null;
            SessionVariables.WorkingShift = null;
            SessionVariables.LockEmpID = null;
            SessionVariables.ItemCart = null;
            SessionVariables.CustID = 0;
            SessionVariables.InvID = "0";
            SaleFrontPage.SwitchEmpID = "";
            LoggedEmp.CreateDTTable();
            DTInvoiceDetails.CreateDTTable();
            AlnorexGlobleMth.CreateLaterSyncTable();
            if (blid != null)
            {
                SessionVariables.OrgID = "28";
                SessionVariables.BLID = blid;
                SessionVariables.EmpID = "1";
            }
        }

        /// <summary>Points SQLCEHelper (and so the whole program) at the database file path.</summary>
        internal static void UseDatabase(string path)
        {
            SQLCEHelper.filepath = path;
            typeof(SQLCEHelper).GetField("SqlCEConnString", BindingFlags.NonPublic | BindingFlags.Static).SetValue(null, "Data Source=" + path);
        }

        /// <summary>
        /// The runner (-noappdomain) reads its own .config: the program's settings (App.config,
        /// copied as ObdeRo.Tests.dll.config) are put in its place for ConfigurationManager.
        /// </summary>
        static void UseProgramConfig()
        {
            if (config != null)
                return;
            config = ConfigurationManager.OpenMappedExeConfiguration(
                new ExeConfigurationFileMap { ExeConfigFilename = typeof(TestEnv).Assembly.Location + ".config" }, ConfigurationUserLevel.None);
            ConfigurationManager.GetSection("appSettings");
            object system = typeof(ConfigurationManager).GetFields(BindingFlags.NonPublic | BindingFlags.Static)
                .Select(f => f.GetValue(null)).First(v => v is IInternalConfigSystem);
            system.GetType().GetFields(BindingFlags.NonPublic | BindingFlags.Instance)
                .First(f => typeof(Configuration).IsAssignableFrom(f.FieldType)).SetValue(system, config);
        }

        /// <summary>Gives an App.config setting another value for this test (a local server's address).</summary>
        internal void Setting(string key, string value)
        {
            KeyValueConfigurationElement e = config.AppSettings.Settings[key];
            if (!savedSettings.ContainsKey(key))
                savedSettings[key] = e.Value;
            e.Value = value;
        }

        static int BusyPoolThreads()
        {
            int max, available, io;
            ThreadPool.GetMaxThreads(out max, out io);
            ThreadPool.GetAvailableThreads(out available, out io);
            return max - available;
        }

        public void Dispose()
        {
            foreach (Form f in Application.OpenForms.Cast<Form>().ToList())
                f.Dispose();
            // The program's background syncs (SyncTasks) are not kept: wait until the pool is idle
            // again, so that none of them reaches the next test's database.
            for (int i = 0; i < 200 && BusyPoolThreads() > busyThreads; i++)
                Thread.Sleep(50);
            foreach (KeyValuePair<string, string> s in savedSettings)
                config.AppSettings.Settings[s.Key].Value = s.Value;
            Directory.SetCurrentDirectory(savedCwd);
            try { Directory.Delete(Dir, true); } catch (IOException) { }
            watchdog.Dispose();
        }

        internal static void Sql(string text, params object[] values)
        {
            Assert.Equal(1, InvDetails.ExecuteCe(text, values));
        }

        internal static DataTable Rows(string text, params object[] values)
        {
            return InvDetails.GetCeTable(text, values);
        }

        /// <summary>The named field of o, declared on its class or a base class.</summary>
        internal static T Field<T>(object o, string name)
        {
            for (Type t = o.GetType(); t != null; t = t.BaseType)
            {
                FieldInfo f = t.GetField(name, BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly);
                if (f != null)
                    return (T)f.GetValue(o);
            }
            throw new MissingFieldException(o.GetType().Name, name);
        }

        /// <summary>Runs the named method of o, declared on its class or a base class.</summary>
        internal static object Call(object o, string name, params object[] args)
        {
            for (Type t = o.GetType(); t != null; t = t.BaseType)
            {
                MethodInfo m = t.GetMethod(name, BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly);
                if (m != null)
                    return m.Invoke(o, args);
            }
            throw new MissingMethodException(o.GetType().Name, name);
        }

        /// <summary>Runs the named event handler of form, as the click of sender (the form itself when none).</summary>
        internal static void Click(object form, string handler, object sender = null)
        {
            Call(form, handler, sender ?? form, EventArgs.Empty);
        }

        /// <summary>Presses the named button of form times: its handler runs with the button as sender.</summary>
        internal static void Tap(Control form, string handler, string button, int times = 1)
        {
            for (int i = 0; i < times; i++)
                Click(form, handler, form.Controls.Find(button, true).Single());
        }

        /// <summary>Types text into the box and presses Enter in it.</summary>
        internal static void Enter(Form f, string box, string text)
        {
            TextBox tb = Field<TextBox>(f, box);
            tb.Text = text;
            Call(f, box + "_KeyDown", tb, new KeyEventArgs(Keys.Return));
        }

        internal static List<T> Open<T>() where T : Form
        {
            return Application.OpenForms.OfType<T>().Where(f => f.Visible).ToList();
        }

        /// <summary>A free TCP port on 127.0.0.1 for a local server.</summary>
        internal static int FreePort()
        {
            System.Net.Sockets.TcpListener l = new System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0);
            l.Start();
            int port = ((System.Net.IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            return port;
        }

        /// <summary>Logs in on a new front page (PIN, password, Login), as a user does.</summary>
        internal static ObdeRoFrontPage Login(string pin, string password)
        {
            ObdeRoFrontPage fp = new ObdeRoFrontPage();
            fp.Show();
            Field<TextBox>(fp, "TBPIN").Text = pin;
            Field<TextBox>(fp, "TBPass").Text = password;
            Click(fp, "BtnLogin_Click");
            return fp;
        }

        /// <summary>Logs employee 1 in, opens the day with 1 x 100 and 2 x 20 (saved, not printed), returns the sales screen.</summary>
        internal static SaleFrontPage StartDay()
        {
            using (Dialogs d = new Dialogs())
            {
                Login("1234", "1234");
                StartOfDay sod = Open<StartOfDay>().Single();
                Tap(sod, "Counter_Increament", "BtnIncrease_100");
                Tap(sod, "Counter_Increament", "BtnIncrease_20", 2);
                d.Answer = message => message.Contains("Print") ? DialogResult.No : DialogResult.Yes;
                Click(sod, "btnStartOfDay_Click");
                return Open<SaleFrontPage>().Single();
            }
        }

        /// <summary>The names on the employee strip of the sales screen.</summary>
        internal static List<string> Strip(SaleFrontPage sfp)
        {
            return Field<FlowLayoutPanel>(sfp, "flowLayoutPanel1").Controls.Cast<Control>()
                .Select(p => p.Controls.OfType<Label>().First().Text).ToList();
        }

        /// <summary>The table handed to a report under name.</summary>
        internal static DataTable Data(Microsoft.Reporting.WinForms.ReportDataSourceCollection sources, string name)
        {
            return (DataTable)sources.Single(s => s.Name == name).Value;
        }
    }

    /// <summary>
    /// Answers the windows the program opens while a step runs; the timer ticks inside the modal
    /// loops. A form of a watched type goes to its handler (of the latest Dialogs that watches it);
    /// any other modal window is noted in the latest Dialogs' Messages (a message box by its text,
    /// another form by its type name and texts): a message box is answered with Answer, another
    /// form is closed. A window still modal after Limit is closed and fails the test. A watchOnly
    /// Dialogs (the one of TestEnv) does only that.
    /// </summary>
    internal sealed class Dialogs : IDisposable
    {
        static readonly TimeSpan Limit = TimeSpan.FromSeconds(30);
        static readonly List<Dialogs> active = new List<Dialogs>();
        static readonly Dictionary<Form, DateTime> seen = new Dictionary<Form, DateTime>();
        static readonly List<string> faults = new List<string>();
        readonly System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer { Interval = 100 };
        readonly bool watchOnly;
        readonly Dictionary<Type, Action<Form>> handlers = new Dictionary<Type, Action<Form>>();
        public readonly List<string> Messages = new List<string>();
        public Func<string, DialogResult> Answer = message => DialogResult.OK;

        public Dialogs(bool watchOnly = false)
        {
            this.watchOnly = watchOnly;
            active.Add(this);
            timer.Tick += Tick;
            timer.Start();
        }

        public Dialogs On<T>(Action<T> handler) where T : Form
        {
            handlers[typeof(T)] = f => handler((T)f);
            return this;
        }

        static void Tick(object sender, EventArgs e)
        {
            foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => f.Visible).ToList())
            {
                DateTime since;
                if (seen.TryGetValue(f, out since))
                {
                    if (f.Modal && DateTime.Now - since > Limit)
                    {
                        seen[f] = DateTime.MaxValue;
                        faults.Add(f.GetType().Name + " was left open: " + Text(f));
                        f.Close();
                    }
                    continue;
                }
                Action<Form> handler = null;
                Dialogs owner = null;
                for (int i = active.Count - 1; i >= 0 && handler == null; i--)
                    if (active[i].handlers.TryGetValue(f.GetType(), out handler))
                        owner = active[i];
                if (handler == null)
                    owner = active.LastOrDefault(d => !d.watchOnly);
                if (handler == null && !f.Modal)
                    continue;
                seen[f] = DateTime.Now;
                if (handler != null)
                    // Run outside the tick, so that the windows the handler opens are answered too.
                    f.BeginInvoke((Action)(() =>
                    {
                        try { handler(f); }
                        catch (Exception ex) { faults.Add(f.GetType().Name + ": " + ex); f.Close(); }
                    }));
                else if (owner == null)
                    continue;   // left to the watchdog
                else if (IsMessageBox(f))
                {
                    string text = Text(f);
                    owner.Messages.Add(text);
                    f.DialogResult = owner.Answer(text);
                }
                else
                {
                    owner.Messages.Add(f.GetType().Name + ": " + Text(f));
                    f.Close();
                }
            }
        }

        static bool IsMessageBox(Form f)
        {
            return f.GetType().FullName.Contains("MessageBox") || f is xJWS.Onboarding.FrmMessageCommon;
        }

        /// <summary>A message box's text (it draws the text itself), else the texts of the window and its controls.</summary>
        static string Text(Control c)
        {
            FieldInfo text = c.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance);
            if (text != null)
                return (string)text.GetValue(c);
            if (c is xJWS.Onboarding.FrmMessageCommon)
                return c.Controls.OfType<Label>().First().Text;
            return string.Join(" ", new[] { c.Text }.Concat(c.Controls.Cast<Control>().Select(Text)));
        }

        public void Dispose()
        {
            timer.Stop();
            timer.Dispose();
            active.Remove(this);
            if (active.Count == 0)
                seen.Clear();
            if (faults.Count > 0)
            {
                string all = string.Join("\n", faults);
                faults.Clear();
                throw new Xunit.Sdk.XunitException(all);
            }
        }
    }
}
