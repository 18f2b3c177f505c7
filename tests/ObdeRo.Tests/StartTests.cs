using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using ObdeRo.App_Code;
using Xunit;

namespace ObdeRo.Tests
{
    /// <summary>The start: login on the front page, Start of Day, the subscriber check.</summary>
    public class StartTests : TestEnv
    {
        public StartTests() : base(sampleRows: true) { }

        [Theory]
        [InlineData("12", "1234", "Enter Complete PIN No")]
        [InlineData("9999", "1234", "Entered PIN No Not Valid")]
        [InlineData("1234", "", "Enter Password First ! ")]
        [InlineData("1234", "wrong", "Invalid Password")]
        public void LoginRefusedShowsError(string pin, string password, string error)
        {
            ObdeRoFrontPage fp = Login(pin, password);

            Assert.Equal(error, Field<Label>(fp, "LBLError").Text);
            Assert.True(fp.Visible);
            Assert.Null(SessionVariables.EmpID);
            Assert.Empty(Open<StartOfDay>());
        }

        [Fact]
        public void LoginWithNoShiftSetRefused()
        {
            Sql("DELETE FROM EmployeeShiftSetting WHERE EmpID=2");

            ObdeRoFrontPage fp = Login("2345", "2345");

            Assert.Equal("Shift Not Assign For This Employee", Field<Label>(fp, "LBLError").Text);
            Assert.Null(SessionVariables.EmpID);
        }

        [Fact]
        public void LoginOnWeekOffShowsAlert()
        {
            Sql("UPDATE EmployeeShiftSetting SET WeekOff=@p0 WHERE EmpID=2", "X," + DateTime.Now.DayOfWeek.ToString().ToUpper());
            using (Dialogs d = new Dialogs())
            {
                Login("2345", "2345");
                Assert.Equal(new[] { "Today Is Your Off You Can Not Login" }, d.Messages);
            }
            Assert.Null(SessionVariables.EmpID);
            Assert.Empty(Open<StartOfDay>());
        }

        [Fact]
        public void LoginOpensStartOfDayThenSavedCountOpensSalesScreen()
        {
            SaleFrontPage sfp = StartDay();

            Assert.Equal("1", SessionVariables.EmpID);
            Assert.Equal("28", SessionVariables.OrgID);
            Assert.Equal("1", SessionVariables.BLID);
            Assert.Equal("1", SessionVariables.WorkingShift);
            DateTime.Parse(SessionVariables.EmpEndShiftTime);
            Assert.Empty(Open<ObdeRoFrontPage>());
            Assert.Empty(Open<StartOfDay>());

            DataTable sod = Rows("SELECT * FROM StartOfDay WHERE Date=@p0", Today);
            Assert.Equal(1, sod.Rows.Count);
            Assert.Equal(140m, Convert.ToDecimal(sod.Rows[0]["Total"]));
            DataTable shift = Rows("SELECT * FROM ShiftRegister WHERE Date=@p0", Today);
            Assert.Equal(1, shift.Rows.Count);
            Assert.Equal("1", shift.Rows[0]["ShiftID"].ToString());
            Assert.Equal(140m, Convert.ToDecimal(shift.Rows[0]["Opening"]));
            DataTable reg = Rows("SELECT * FROM EmployeeRegister WHERE EmpID=1 AND ShiftID=@p0", shift.Rows[0]["ID"].ToString());
            Assert.Equal(1, reg.Rows.Count);

            Assert.Equal(new[] { "Mary Manager" }, Strip(sfp));
            Assert.Equal("True", LoggedEmp.ReturnEmpStatus("1"));
        }

        [Fact]
        public void SecondStartSameDayGoesToSalesScreen()
        {
            StartDay().Close();
            // A new run of the program: the in-memory session is gone, the day is open.
            LoggedEmp.CreateDTTable();

            Login("1234", "1234");

            Assert.Empty(Open<StartOfDay>());
            SaleFrontPage sfp = Open<SaleFrontPage>().Single();
            Assert.Equal(new[] { "Mary Manager" }, Strip(sfp));
            Assert.Equal(1, Rows("SELECT * FROM StartOfDay").Rows.Count);
            // The employee still has the one open register row of the shift: none is added.
            Assert.Equal(1, Rows("SELECT * FROM EmployeeRegister WHERE EmpID=1").Rows.Count);
        }

        [Fact]
        public void StartOfDayAgainAfterEndOfDayShowsNewSalesScreen()
        {
            SaleFrontPage first = StartDay();
            // End of Day hides the sales screen and closes the shift (EndOfDay.cs).
            first.Hide();
            Sql("UPDATE ShiftRegister SET CloseStatus=@p0", "True");
            LoggedEmp.DeletDTTable("1");

            SaleFrontPage second = StartDay();
            Assert.NotSame(first, second);
            Assert.True(second.Visible);
        }

        [Fact]
        public void EmptyDatabaseAsksSubscriberCodeAndEndsWhenMasterRefusesIt()
        {
            Sql("DELETE FROM SubscriberInfo");
            bool asked = false;
            Dialogs d = new Dialogs().On<SubscriberCode>(sc =>
            {
                asked = true;
                Field<TextBox>(sc, "TBPIN").Text = "4242";
                Click(sc, "btnCardReceiptYes_Click");
                if (sc.Visible)
                    sc.Close();
            });
            using (d)
                typeof(SubscriberCode).Assembly.EntryPoint.Invoke(null, new object[0]);

            Assert.True(asked);
            Assert.Empty(d.Messages);
            Assert.Equal(0, Rows("SELECT * FROM SubscriberInfo").Rows.Count);
            Assert.Empty(Open<ObdeRoFrontPage>());
        }
    }
}
