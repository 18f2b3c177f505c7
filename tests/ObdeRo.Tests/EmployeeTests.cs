using System;
using System.Configuration;
using System.Data;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Windows.Forms;
using ObdeRo.App_Code;
using Xunit;

namespace ObdeRo.Tests
{
    /// <summary>
    /// The employee jobs of the sales screen: clock in/out, lock, switch, overtime, manager access,
    /// tasks. Each starts from a day opened by employee 1 (Mary, manager); employee 2 (Carl) is a
    /// cashier without the manager tab.
    /// </summary>
    public class EmployeeTests : IDisposable
    {
        readonly PosEnv env = new PosEnv();
        readonly SaleFrontPage sfp;

        public EmployeeTests()
        {
            using (Dialogs d = new Dialogs())
                sfp = PosEnv.StartDay(d);
        }

        public void Dispose()
        {
            env.Dispose();
        }

        string ShiftRID { get { return AlnorexGlobleMth.CurrShiftID(); } }

        void Click(string handler)
        {
            PosEnv.Call(sfp, handler, sfp, EventArgs.Empty);
        }

        PictureBox StatusIcon(string empID)
        {
            return PosEnv.Field<FlowLayoutPanel>(sfp, "flowLayoutPanel1").Controls.Cast<Control>()
                .SelectMany(p => p.Controls.OfType<PictureBox>()).First(pb => pb.Name == empID);
        }

        void ClickIcon(string empID)
        {
            PosEnv.Call(sfp, "PBEmpStatus_Click", StatusIcon(empID), EventArgs.Empty);
        }

        void ClockInCarl()
        {
            using (Dialogs d = new Dialogs().On<EmpClockIn>(f =>
            {
                PosEnv.Enter(f, "TBPIN", "2345");
                PosEnv.Enter(f, "TBPass", "2345");
                PosEnv.Call(f, "btnCardReceiptYes_Click", f, EventArgs.Empty);
            }))
                Click("LBClockIn_Click");
        }

        [Fact]
        public void ClockInChecksPasswordThenJoinsStripAsActive()
        {
            string wrongPassword = null;
            using (Dialogs d = new Dialogs().On<EmpClockIn>(f =>
            {
                PosEnv.Enter(f, "TBPIN", "2345");
                PosEnv.Enter(f, "TBPass", "nope");
                wrongPassword = PosEnv.Field<Label>(f, "LBLPassError").Text;
                PosEnv.Enter(f, "TBPass", "2345");
                PosEnv.Call(f, "btnCardReceiptYes_Click", f, EventArgs.Empty);
            }))
                Click("LBClockIn_Click");

            Assert.Equal("Invalid Password", wrongPassword);
            Assert.Equal(new[] { "Carl Cashier", "Mary Manager" }, PosEnv.Strip(sfp).OrderBy(n => n));
            Assert.Equal("2", SessionVariables.EmpID);
            Assert.Equal("True", LoggedEmp.ReturnEmpStatus("2"));
            Assert.Equal("False", LoggedEmp.ReturnEmpStatus("1"));
            Assert.Equal(1, PosEnv.Rows("SELECT * FROM EmployeeRegister WHERE EmpID=2 AND ShiftID=@p0 AND ClockOutTime=''", ShiftRID).Rows.Count);
        }

        [Fact]
        public void ClockInOnWeekOffIsRefused()
        {
            PosEnv.Sql("UPDATE EmployeeShiftSetting SET WeekOff=@p0 WHERE EmpID=2", DateTime.Now.DayOfWeek.ToString().ToUpper());
            bool passwordAsked = true;
            Dialogs d = new Dialogs().On<EmpClockIn>(f =>
            {
                PosEnv.Enter(f, "TBPIN", "2345");
                passwordAsked = PosEnv.Field<Panel>(f, "PnlPass").Visible;
                f.Close();
            });
            using (d)
                Click("LBClockIn_Click");

            Assert.Equal(new[] { "Today Is Your Off You Can Not Login" }, d.Messages);
            Assert.False(passwordAsked);
            Assert.Equal(new[] { "Mary Manager" }, PosEnv.Strip(sfp));
            Assert.Equal(0, PosEnv.Rows("SELECT * FROM EmployeeRegister WHERE EmpID=2").Rows.Count);
        }

        [Fact]
        public void LockThenUnlockByThatEmployeesPin()
        {
            ClockInCarl();
            Click("LBLockScreen_Click");

            Assert.Equal("", LoggedEmp.ReturnEmpStatus("2"));
            DataTable lockRow = PosEnv.Rows("SELECT * FROM EmployeeLockTiming WHERE EmpID=2");
            Assert.Equal(1, lockRow.Rows.Count);
            Assert.False(Convert.ToBoolean(lockRow.Rows[0]["LockOutStatus"]));

            string refused = null;
            using (Dialogs d = new Dialogs().On<LockScreen>(f =>
            {
                PosEnv.Enter(f, "TBPIN", "1234");   // Mary's PIN does not open Carl's lock
                refused = PosEnv.Field<Label>(f, "LBLPINError").Text;
                PosEnv.Enter(f, "TBPIN", "2345");
            }))
                ClickIcon("2");

            Assert.Equal("Entered PIN No Not Valid", refused);
            Assert.Equal("True", LoggedEmp.ReturnEmpStatus("2"));
            Assert.Equal("2", SessionVariables.EmpID);
            lockRow = PosEnv.Rows("SELECT * FROM EmployeeLockTiming WHERE EmpID=2");
            Assert.True(Convert.ToBoolean(lockRow.Rows[0]["LockOutStatus"]));
            Assert.NotEqual("", lockRow.Rows[0]["LockOutTime"].ToString());
            Assert.Equal(0, PosEnv.Rows("SELECT * FROM EmployeeLockTiming WHERE EmpID=1").Rows.Count);
        }

        [Fact]
        public void SwitchToAnotherLoggedEmployeeByPin()
        {
            ClockInCarl();

            string refused = null;
            using (Dialogs d = new Dialogs().On<EmpCheckPIN>(f =>
            {
                PosEnv.Enter(f, "TBPIN", "2345");
                refused = PosEnv.Field<Label>(f, "LBLPINError").Text;
                PosEnv.Enter(f, "TBPIN", "1234");
            }))
                ClickIcon("1");

            Assert.Equal("Entered PIN No Not Valid", refused);
            Assert.Equal("1", SessionVariables.EmpID);
            Assert.Equal("True", LoggedEmp.ReturnEmpStatus("1"));
            Assert.Equal("False", LoggedEmp.ReturnEmpStatus("2"));
        }

        [Fact]
        public void ClockOutClosesOnlyThatEmployeesOpenRow()
        {
            ClockInCarl();
            using (Dialogs d = new Dialogs().On<EmpClockOut>(f => PosEnv.Call(f, "btnLogin_Click", f, EventArgs.Empty)))
                Click("LBClockOut_Click");

            Assert.Equal(new[] { "Mary Manager" }, PosEnv.Strip(sfp));
            DataTable carl = PosEnv.Rows("SELECT * FROM EmployeeRegister WHERE EmpID=2");
            Assert.NotEqual("", carl.Rows[0]["ClockOutTime"].ToString());
            Assert.True(Convert.ToBoolean(carl.Rows[0]["ClockOutStatus"]));
            DataTable mary = PosEnv.Rows("SELECT * FROM EmployeeRegister WHERE EmpID=1");
            Assert.Equal("", mary.Rows[0]["ClockOutTime"].ToString());
        }

        [Fact]
        public void OpenTaskShowsPopupsAndGatesClockOut()
        {
            PosEnv.Sql("INSERT INTO TaskMaster (OrgID,TaskType,TaskName,TaskDetails,StartDate,EndDate,Status) VALUES (28,'Manual','Count fridge','Shelf 2',@p0,@p0,'False')", PosEnv.Today);
            PosEnv.Sql("INSERT INTO TaskDetails (TaskID,Date,EmpID,Status) VALUES (1,@p0,2,'False')", PosEnv.Today);
            int taskPopups = 0;
            using (Dialogs d = new Dialogs().On<Emp.EmpTaskPopup>(f => { taskPopups++; f.Close(); }))
                ClockInCarl();
            Assert.True(taskPopups > 0);

            int pending = -1;
            // Closing the pending-task list with X stops the clock-out.
            using (Dialogs d = new Dialogs().On<Emp.EmpTaskPopup>(f => f.Close()).On<Emp.EmpPendingTaskPopup>(f =>
            {
                pending = PosEnv.Field<DataGridView>(f, "DGVTasks").Rows.Count;
                f.Close();
            }))
                Click("LBClockOut_Click");
            Assert.Equal(1, pending);
            Assert.Contains("Carl Cashier", PosEnv.Strip(sfp));

            // "Continue" lets it go on.
            using (Dialogs d = new Dialogs().On<Emp.EmpTaskPopup>(f => f.Close())
                .On<Emp.EmpPendingTaskPopup>(f => PosEnv.Call(f, "BtnOK_Click", f, EventArgs.Empty))
                .On<EmpClockOut>(f => PosEnv.Call(f, "btnLogin_Click", f, EventArgs.Empty)))
                Click("LBClockOut_Click");
            Assert.DoesNotContain("Carl Cashier", PosEnv.Strip(sfp));
        }

        [Fact]
        public void OvertimeClockOutAsksReason()
        {
            ClockInCarl();
            PosEnv.Sql("UPDATE EmployeeRegister SET OT=@p0 WHERE EmpID=2", true);

            string error = null;
            using (Dialogs d = new Dialogs().On<EmpShiftOverReason>(f =>
            {
                PosEnv.Call(f, "BtnSubmit_Click", f, EventArgs.Empty);
                error = PosEnv.Field<Label>(f, "LBLReasonError").Text;
                PosEnv.Field<TextBox>(f, "TBReason").Text = "Covering late delivery";
                PosEnv.Call(f, "BtnSubmit_Click", f, EventArgs.Empty);
            }).On<EmpClockOut>(f => PosEnv.Call(f, "btnLogin_Click", f, EventArgs.Empty)))
                Click("LBClockOut_Click");

            Assert.Equal("A valid Reason is compulsary...", error);
            Assert.DoesNotContain("Carl Cashier", PosEnv.Strip(sfp));
        }

        [Fact]
        public void OvertimeSetupMarksChosenEmployees()
        {
            ClockInCarl();
            Dialogs d = new Dialogs().On<EmpOverTimeSetup>(f =>
            {
                DataGridView grid = PosEnv.Field<DataGridView>(f, "DGVLoggedEmp");
                foreach (DataGridViewRow row in grid.Rows)
                    if (row.Cells[0].Value.ToString() == "2")
                        row.Cells[6].Value = true;
                PosEnv.Call(f, "BtnSubmit_Click", f, EventArgs.Empty);
            });
            using (d)
                Click("LBOvertime_Click");

            Assert.Contains("1 Employee / Cashier Records Set For Overtime.", d.Messages);
            Assert.True(Convert.ToBoolean(PosEnv.Rows("SELECT * FROM EmployeeRegister WHERE EmpID=2").Rows[0]["OT"]));
            Assert.False(Convert.ToBoolean(PosEnv.Rows("SELECT * FROM EmployeeRegister WHERE EmpID=1").Rows[0]["OT"]));
            Assert.Equal("True", LoggedEmp.SelectDTTable("2")[5]);
        }

        [Fact]
        public void ManagerTabOpensForManagerRole()
        {
            Click("button1_Click_1");

            Assert.IsType<WalkInTabForm1>(PosEnv.Field<TableLayoutPanel>(sfp, "tableLayoutPanel3").Controls[0]);
        }

        [Fact]
        public void ManagerAccessByCodeAndReasonWritesRowMailsAndOpensTab()
        {
            ClockInCarl();
            int port = FreePort();
            string configured = ConfigurationManager.AppSettings["MailPort"];
            SetAppSetting("MailPort", port.ToString());
            string mailDir = Path.Combine(env.Dir, "mail");
            using (new Stubs.Smtp.SmtpSink(port, mailDir))
            {
                Dialogs d = new Dialogs().On<EmpManagerAccessReason>(f =>
                {
                    PosEnv.Field<TextBox>(f, "TBAccessCode").Text = "1111";
                    PosEnv.Field<TextBox>(f, "TBReason").Text = "Refund for table 4";
                    PosEnv.Call(f, "BtnSubmit_Click", f, EventArgs.Empty);
                    PosEnv.Field<TextBox>(f, "TBAccessCode").Text = "7282020";
                    PosEnv.Call(f, "BtnSubmit_Click", f, EventArgs.Empty);
                });
                using (d)
                    Click("button1_Click_1");

                Assert.Equal(new[] { "Access Code Invalid Or Empty !", "Mail Sent to Admin Regarding this Access ..." }, d.Messages);
            }
            SetAppSetting("MailPort", configured);
            Assert.Equal("127.0.0.1", ConfigurationManager.AppSettings["MailServer"]);

            DataTable rows = PosEnv.Rows("SELECT * FROM AdminAccessReason");
            Assert.Equal(1, rows.Rows.Count);
            Assert.Equal("2", rows.Rows[0]["EmpID"].ToString());
            Assert.Equal("Refund for table 4", rows.Rows[0]["AccessReason"].ToString());
            string mail = File.ReadAllText(Directory.GetFiles(mailDir).Single());
            Assert.Contains("manager1@store.example", mail);
            Assert.Contains("Manager Panel Access Reason", mail);
            string body = MailBody(mail);
            Assert.Contains("Employee Name : Carl Cashier", body);
            Assert.Contains("Reason for Access :Refund for table 4", body);
            Assert.IsType<WalkInTabForm1>(PosEnv.Field<TableLayoutPanel>(sfp, "tableLayoutPanel3").Controls[0]);
        }

        [Fact]
        public void MyTasksListsTodaysTasksOfTheEmployee()
        {
            PosEnv.Sql("INSERT INTO TaskMaster (OrgID,TaskType,TaskName,TaskDetails,StartDate,EndDate,Status) VALUES (28,'Manual','Count fridge','Shelf 2',@p0,@p0,'False')", PosEnv.Today);
            PosEnv.Sql("INSERT INTO TaskMaster (OrgID,TaskType,TaskName,TaskDetails,StartDate,EndDate,Status) VALUES (28,'Manual','Old task','',@p0,@p0,'False')", "01/01/2000");
            PosEnv.Sql("INSERT INTO TaskDetails (TaskID,Date,EmpID,Status) VALUES (1,@p0,1,'True')", PosEnv.Today);
            PosEnv.Sql("INSERT INTO TaskDetails (TaskID,Date,EmpID,Status) VALUES (2,@p0,1,'False')", "01/01/2000");

            Click("btnMyTasks_Click");

            MyTask tasks = Assert.IsType<MyTask>(PosEnv.Field<TableLayoutPanel>(sfp, "tableLayoutPanel3").Controls[0]);
            DataGridView grid = PosEnv.Field<DataGridView>(tasks, "DGVTasks");
            Assert.Equal(1, grid.Rows.Count);
            Assert.Equal("Count fridge", grid.Rows[0].Cells["Task"].Value);
            Assert.Equal("Completed", grid.Rows[0].Cells["Status"].Value);
        }

        // The text of a one-part message as the sink stored it (base64 or plain).
        static string MailBody(string eml)
        {
            int split = eml.IndexOf("\r\n\r\n");
            string head = eml.Substring(0, split), body = eml.Substring(split + 4).Trim();
            return head.IndexOf("base64", StringComparison.OrdinalIgnoreCase) >= 0
                ? System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(body.Replace("\r\n", "")))
                : body;
        }

        static int FreePort()
        {
            TcpListener l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            return port;
        }

        static void SetAppSetting(string key, string value)
        {
            PosEnv.Config.AppSettings.Settings[key].Value = value;
        }
    }
}
