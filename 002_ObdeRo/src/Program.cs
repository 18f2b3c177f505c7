using System;
using System.IO;
using System.Threading;
using System.Windows.Forms;
using ObdeRo.App_Code;

namespace ObdeRo
{
    static class Program
    {
        /// <summary>
        /// The start: the local database, the subscriber check, the sync scopes, the in-memory tables,
        /// then the front (login) page. The program ends when its last window closes.
        /// </summary>
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            // Many handlers have no try/catch (e.g. SaleFrontPage.cs LBClockOut_Click, ViewZRpt.cs
            // btnFilter): their errors are shown and the program goes on.
            Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException);
            Application.ThreadException += Application_ThreadException;

            Directory.SetCurrentDirectory(Application.StartupPath);
            Directory.CreateDirectory(Path.Combine(Application.StartupPath, "Files"));

            LocalDatabase.EnsureCreated();

            if (!HasSubscriber())
            {
                using (SubscriberCode SC = new SubscriberCode())
                    SC.ShowDialog();
                if (!HasSubscriber())
                    return;
            }

            // The client's scopes are read from the server's, so the server is provisioned first.
            SQLAndSQLCESync.SetServerProvision();
            SyncDB.ProvisionClient();
            AlnorexGlobleMth.CreateLaterSyncTable();
            LoggedEmp.CreateDTTable();

            Application.Run(new OpenFormsContext(new ObdeRoFrontPage()));
        }

        private static bool HasSubscriber()
        {
            return SQLCEHelper.GetDTRecord("SELECT * FROM SubscriberInfo").Rows.Count > 0;
        }

        private static void Application_ThreadException(object sender, ThreadExceptionEventArgs e)
        {
            MessageBox.Show(e.Exception.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }

    /// <summary>
    /// Runs while any window of the program is on screen. The forms hand over to each other
    /// (front page → Start of Day → sales screen → front page), and End of Day only hides the
    /// sales screen, so the loop ends when no visible form is left rather than with one form.
    /// </summary>
    internal class OpenFormsContext : ApplicationContext
    {
        public OpenFormsContext(Form FirstForm)
        {
            Application.Idle += Application_Idle;
            FirstForm.Show();
        }

        private void Application_Idle(object sender, EventArgs e)
        {
            foreach (Form f in Application.OpenForms)
            {
                if (f.Visible)
                    return;
            }
            Application.Idle -= Application_Idle;
            ExitThread();
        }
    }
}
