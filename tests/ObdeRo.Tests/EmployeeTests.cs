using System;
using System.Data;
using System.IO;
using System.Linq;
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
    public class EmployeeTests : TestEnv
    {
        readonly SaleFrontPage sfp;

        public EmployeeTests() : base(sampleRows: true)
        {
            sfp = StartDay();
        }

        string ShiftRID { get { return AlnorexGlobleMth.CurrShiftID(); } }

        void Press(string handler)
        {
            Click(sfp, handler);
        }

        PictureBox StatusIcon(string empID)
        {
            return Field<FlowLayoutPanel>(sfp, "flowLayoutPanel1").Controls.Cast<Control>()
                .SelectMany(p => p.Controls.OfType<PictureBox>()).First(pb => pb.Name == empID);
        }

        void ClickIcon(string empID)
        {
            Click(sfp, "PBEmpStatus_Click", StatusIcon(empID));
        }

        void ClockInCarl()
        {
            using (Dialogs d = new Dialogs().On<EmpClockIn>(f =>
            {
                Enter(f, "TBPIN", "2345");
                Enter(f, "TBPass", "2345");
                Click(f, "btnCardReceiptYes_Click");
            }))
                Press("LBClockIn_Click");
        }

        [Fact]
        public void ClockInChecksPasswordThenJoinsStripAsActive()
        {
            string wrongPassword = null;
            using (Dialogs d = new Dialogs().On<EmpClockIn>(f =>
            {
                Enter(f, "TBPIN", "2345");
                Enter(f, "TBPass", "nope");
                wrongPassword = Field<Label>(f, "LBLPassError").Text;
                Enter(f, "TBPass", "2345");
                Click(f, "btnCardReceiptYes_Click");
            }))
                Press("LBClockIn_Click");

            Assert.Equal("Invalid Password", wrongPassword);
            Assert.Equal(new[] { "Carl Cashier", "Mary Manager" }, Strip(sfp).OrderBy(n => n));
            Assert.Equal("2", SessionVariables.EmpID);
            Assert.Equal("True", LoggedEmp.ReturnEmpStatus("2"));
            Assert.Equal("False", LoggedEmp.ReturnEmpStatus("1"));
            Assert.Equal(1, Rows("SELECT * FROM EmployeeRegister WHERE EmpID=2 AND ShiftID=@p0 AND ClockOutTime=''", ShiftRID).Rows.Count);
        }

        [Fact]
        public void ClockInOnWeekOffIsRefused()
        {
            Sql("UPDATE EmployeeShiftSetting SET WeekOff=@p0 WHERE EmpID=2", DateTime.Now.DayOfWeek.ToString().ToUpper());
            bool passwordAsked = true;
            Dialogs d = new Dialogs().On<EmpClockIn>(f =>
            {
                Enter(f, "TBPIN", "2345");
                passwordAsked = Field<Panel>(f, "PnlPass").Visible;
                f.Close();
            });
            using (d)
                Press("LBClockIn_Click");

            Assert.Equal(new[] { "Today Is Your Off You Can Not Login" }, d.Messages);
            Assert.False(passwordAsked);
            Assert.Equal(new[] { "Mary Manager" }, Strip(sfp));
            Assert.Equal(0, Rows("SELECT * FROM EmployeeRegister WHERE EmpID=2").Rows.Count);
        }

        [Fact]
        public void LockThenUnlockByThatEmployeesPin()
        {
            ClockInCarl();
            Press("LBLockScreen_Click");

            Assert.Equal("", LoggedEmp.ReturnEmpStatus("2"));
            DataTable lockRow = Rows("SELECT * FROM EmployeeLockTiming WHERE EmpID=2");
            Assert.Equal(1, lockRow.Rows.Count);
            Assert.False(Convert.ToBoolean(lockRow.Rows[0]["LockOutStatus"]));

            string refused = null;
            using (Dialogs d = new Dialogs().On<LockScreen>(f =>
            {
                Enter(f, "TBPIN", "1234");   // Mary's PIN does not open Carl's lock
                refused = Field<Label>(f, "LBLPINError").Text;
                Enter(f, "TBPIN", "2345");
            }))
                ClickIcon("2");

            Assert.Equal("Entered PIN No Not Valid", refused);
            Assert.Equal("True", LoggedEmp.ReturnEmpStatus("2"));
            Assert.Equal("2", SessionVariables.EmpID);
            lockRow = Rows("SELECT * FROM EmployeeLockTiming WHERE EmpID=2");
            Assert.True(Convert.ToBoolean(lockRow.Rows[0]["LockOutStatus"]));
            Assert.NotEqual("", lockRow.Rows[0]["LockOutTime"].ToString());
            Assert.Equal(0, Rows("SELECT * FROM EmployeeLockTiming WHERE EmpID=1").Rows.Count);
        }

        [Fact]
        public void SwitchToAnotherLoggedEmployeeByPin()
        {
            ClockInCarl();

            string refused = null;
            using (Dialogs d = new Dialogs().On<EmpCheckPIN>(f =>
            {
                Enter(f, "TBPIN", "2345");
                refused = Field<Label>(f, "LBLPINError").Text;
                Enter(f, "TBPIN", "1234");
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
            using (Dialogs d = new Dialogs().On<EmpClockOut>(f => Click(f, "btnLogin_Click")))
                Press("LBClockOut_Click");

            Assert.Equal(new[] { "Mary Manager" }, Strip(sfp));
            DataTable carl = Rows("SELECT * FROM EmployeeRegister WHERE EmpID=2");
            Assert.NotEqual("", carl.Rows[0]["ClockOutTime"].ToString());
            Assert.True(Convert.ToBoolean(carl.Rows[0]["ClockOutStatus"]));
            DataTable mary = Rows("SELECT * FROM EmployeeRegister WHERE EmpID=1");
            Assert.Equal("", mary.Rows[0]["ClockOutTime"].ToString());
        }

        [Fact]
        public void OpenTaskShowsPopupsAndGatesClockOut()
        {
            // The task runs into next year, so its dates only hold today when read as dates.
            Sql("INSERT INTO TaskMaster (OrgID,TaskType,TaskName,TaskDetails,StartDate,EndDate,Status) VALUES (28,'Manual','Count fridge','Shelf 2',@p0,@p1,'False')", Today, DateTime.Today.AddYears(1).AddDays(-1).ToString("MM/dd/yyyy"));
            Sql("INSERT INTO TaskDetails (TaskID,Date,EmpID,Status) VALUES (1,@p0,2,'False')", Today);
            int taskPopups = 0;
            using (Dialogs d = new Dialogs().On<Emp.EmpTaskPopup>(f => { taskPopups++; f.Close(); }))
                ClockInCarl();
            Assert.True(taskPopups > 0);

            int pending = -1;
            // Closing the pending-task list with X stops the clock-out.
            using (Dialogs d = new Dialogs().On<Emp.EmpTaskPopup>(f => f.Close()).On<Emp.EmpPendingTaskPopup>(f =>
            {
                pending = Field<DataGridView>(f, "DGVTasks").Rows.Count;
                f.Close();
            }))
                Press("LBClockOut_Click");
            Assert.Equal(1, pending);
            Assert.Contains("Carl Cashier", Strip(sfp));

            // "Continue" lets it go on.
            using (Dialogs d = new Dialogs().On<Emp.EmpTaskPopup>(f => f.Close())
                .On<Emp.EmpPendingTaskPopup>(f => Click(f, "BtnOK_Click"))
                .On<EmpClockOut>(f => Click(f, "btnLogin_Click")))
                Press("LBClockOut_Click");
            Assert.DoesNotContain("Carl Cashier", Strip(sfp));
        }

        [Fact]
        public void OvertimeClockOutAsksReason()
        {
            ClockInCarl();
            Sql("UPDATE EmployeeRegister SET OT=@p0 WHERE EmpID=2", true);

            string error = null;
            using (Dialogs d = new Dialogs().On<EmpShiftOverReason>(f =>
            {
                Click(f, "BtnSubmit_Click");
                error = Field<Label>(f, "LBLReasonError").Text;
                Field<TextBox>(f, "TBReason").Text = "Covering late delivery";
                Click(f, "BtnSubmit_Click");
            }).On<EmpClockOut>(f => Click(f, "btnLogin_Click")))
                Press("LBClockOut_Click");

            Assert.Equal("A valid Reason is compulsary...", error);
            Assert.DoesNotContain("Carl Cashier", Strip(sfp));
        }

        [Fact]
        public void OvertimeSetupMarksChosenEmployees()
        {
            ClockInCarl();
            Dialogs d = new Dialogs().On<EmpOverTimeSetup>(f =>
            {
                DataGridView grid = Field<DataGridView>(f, "DGVLoggedEmp");
                foreach (DataGridViewRow row in grid.Rows)
                    if (row.Cells[0].Value.ToString() == "2")
                        row.Cells[6].Value = true;
                Click(f, "BtnSubmit_Click");
            });
            using (d)
                Press("LBOvertime_Click");

            Assert.Contains("1 Employee / Cashier Records Set For Overtime.", d.Messages);
            Assert.True(Convert.ToBoolean(Rows("SELECT * FROM EmployeeRegister WHERE EmpID=2").Rows[0]["OT"]));
            Assert.False(Convert.ToBoolean(Rows("SELECT * FROM EmployeeRegister WHERE EmpID=1").Rows[0]["OT"]));
            Assert.Equal("True", LoggedEmp.SelectDTTable("2")[5]);
        }

        [Fact]
        public void ManagerTabOpensForManagerRole()
        {
            Press("button1_Click_1");

            Assert.IsType<WalkInTabForm1>(Field<TableLayoutPanel>(sfp, "tableLayoutPanel3").Controls[0]);
        }

        [Fact]
        public void ManagerAccessByCodeAndReasonWritesRowMailsAndOpensTab()
        {
            ClockInCarl();
            int port = FreePort();
            Setting("MailPort", port.ToString());
            Setting("ManagerAccessCode", "5150");
            string mailDir = Path.Combine(Dir, "mail");
            using (new Stubs.Smtp.SmtpSink(port, mailDir))
            {
                Dialogs d = new Dialogs().On<EmpManagerAccessReason>(f =>
                {
                    Field<TextBox>(f, "TBAccessCode").Text = "1111";
                    Field<TextBox>(f, "TBReason").Text = "Refund for table 4";
                    Click(f, "BtnSubmit_Click");
                    Field<TextBox>(f, "TBAccessCode").Text = "5150";
                    Click(f, "BtnSubmit_Click");
                });
                using (d)
                    Press("button1_Click_1");

                Assert.Equal(new[] { "Access Code Invalid Or Empty !", "Mail Sent to Admin Regarding this Access ..." }, d.Messages);
            }

            DataTable rows = Rows("SELECT * FROM AdminAccessReason");
            Assert.Equal(1, rows.Rows.Count);
            Assert.Equal("2", rows.Rows[0]["EmpID"].ToString());
            Assert.Equal("Refund for table 4", rows.Rows[0]["AccessReason"].ToString());
            string mail = File.ReadAllText(Directory.GetFiles(mailDir).Single());
            Assert.Contains("manager1@store.example", mail);
            Assert.Contains("Manager Panel Access Reason", mail);
            string body = MailBody(mail);
            Assert.Contains("Employee Name : Carl Cashier", body);
            Assert.Contains("Reason for Access :Refund for table 4", body);
            Assert.IsType<WalkInTabForm1>(Field<TableLayoutPanel>(sfp, "tableLayoutPanel3").Controls[0]);
        }

        [Fact]
        public void MyTasksListsTodaysTasksOfTheEmployee()
        {
            Sql("INSERT INTO TaskMaster (OrgID,TaskType,TaskName,TaskDetails,StartDate,EndDate,Status) VALUES (28,'Manual','Count fridge','Shelf 2',@p0,@p0,'False')", Today);
            Sql("INSERT INTO TaskMaster (OrgID,TaskType,TaskName,TaskDetails,StartDate,EndDate,Status) VALUES (28,'Manual','Old task','',@p0,@p0,'False')", "01/01/2000");
            Sql("INSERT INTO TaskDetails (TaskID,Date,EmpID,Status) VALUES (1,@p0,1,'True')", Today);
            Sql("INSERT INTO TaskDetails (TaskID,Date,EmpID,Status) VALUES (2,@p0,1,'False')", "01/01/2000");

            Press("btnMyTasks_Click");

            MyTask tasks = Assert.IsType<MyTask>(Field<TableLayoutPanel>(sfp, "tableLayoutPanel3").Controls[0]);
            DataGridView grid = Field<DataGridView>(tasks, "DGVTasks");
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
    }
}
