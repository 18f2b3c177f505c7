using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using Microsoft.ApplicationBlocks.Data;
using ObdeRo.App_Code;
using Xunit;

namespace ObdeRo.Tests
{
    /// <summary>
    /// The data layer (issues 4, 5 and 7): the local database RMSWebCE.sdf built by
    /// LocalDatabase.EnsureCreated in a temp folder and used through SQLCEHelper and the App_Code
    /// classes with the program's own SQL; the live server answered through SqlHelper.
    /// </summary>
    public class DataTests : TestEnv
    {
        public DataTests() : base(blid: "1")
        {
            SessionVariables.WorkingShift = "1";
        }

        [Fact]
        public void FreshInstallGetsTheSchemaAndStartRowsButNoSubscriber()
        {
            Assert.True(File.Exists(Path.Combine(Dir, "RMSWebCE.sdf")));
            Assert.Equal(0m, SafeRegister.GetCurrSafeAmt());
            Assert.Equal(1, SafeRegister.GetSafeRecord().Rows.Count);
            Assert.Single(SQLCEHelper.GetDTRecord("SELECT * FROM ReserveAmt").Rows);
            DataTable payTypes = SQLCEHelper.GetDTRecord("SELECT * FROM PaymentType");
            foreach (string name in new[] { "DataCap WorldPay", "BelviLix", "WorldPay ActiveX" })
                Assert.Single(payTypes.Select("PaymentType='" + name + "'"));
            // None is default until one is chosen, so the fixed fallback name is shown.
            Assert.Equal("WorldPay ActiveX", AlnorexGlobleMth.GetPayMode());
            // No subscriber row: the program must still ask for a subscriber code.
            Assert.Equal("", AlnorexGlobleMth.GetLiveConnString());

            // A second start keeps the existing file and its rows.
            Assert.Equal(1, SafeRegister.Safe_CurrAmtUpdation(125.50m));
            LocalDatabase.EnsureCreated();
            Assert.Equal(125.50m, SafeRegister.GetCurrSafeAmt());
        }

        [Fact]
        public void BitsWrittenAsTrueFalseTextMatchZeroAndOneAndReadBackAsBool()
        {
            // The open-shift row as StartOfDay writes it, then CurrShiftID's CloseStatus='0' lookup.
            string open = "INSERT INTO [ShiftRegister] (ShiftID,Date,OpeningTime,OpenBy,Opening,OpenCashDetailID,Billing,TotalBilling,CashIn,CashOut,CloseStatus,Status,ReserveAmtIn,ReserveAmtOut) VALUES ('1','" +
                Today + "','09:00:00','1','100.00','1','0.00','0.00','0.00','0.00','" + false + "','" + true + "','0.00','0.00')";
            Assert.Equal(1, SQLCEHelper.InsertRecord(open));
            string shift = AlnorexGlobleMth.CurrShiftID();
            Assert.NotEqual("", shift);

            DataTable row = SQLCEHelper.GetDTRecord("SELECT * FROM ShiftRegister WHERE ID LIKE '" + shift + "'");
            Assert.Equal(true, row.Rows[0]["Status"]);
            Assert.Equal("False", row.Rows[0]["CloseStatus"].ToString());
            Assert.Equal("100.00", row.Rows[0]["Opening"].ToString());

            Assert.Equal(1, SQLCEHelper.UpdateRecord("UPDATE ShiftRegister SET CloseStatus='True' WHERE ID='" + shift + "'"));
            Assert.Equal("", AlnorexGlobleMth.CurrShiftID());
        }

        [Fact]
        public void SqlCompactOnlySyntaxRunsAndFailingSqlIsSwallowedByTheHelpers()
        {
            Assert.Equal(1, SQLCEHelper.InsertRecord("INSERT INTO PurReturnMaster (PRNumber) VALUES ('PR1')"));
            Assert.Equal(1, SQLCEHelper.InsertRecord("INSERT INTO PurReturnMaster (PRNumber) VALUES ('PR2')"));
            DataTable top = SQLCEHelper.GetDTRecord("SELECT TOP(1) ID FROM PurReturnMaster ORDER BY ID DESC");
            Assert.Equal("2", top.Rows[0][0].ToString());

            // SyncDB.ReseedIdentity's statement is taken; a missing table fails as in SQL CE.
            Assert.NotEqual(0, SQLCEHelper.InsertRecord("ALTER TABLE [PurReturnMaster] ALTER COLUMN ID IDENTITY (3, 1)"));
            Assert.Equal(0, SQLCEHelper.InsertRecord("ALTER TABLE [NoSuchTable] ALTER COLUMN ID IDENTITY (3, 1)"));
            Assert.Empty(SQLCEHelper.GetDTRecord("SELECT * FROM NoSuchTable").Rows);

            // EmpFunctions' task filter: CONVERT(nvarchar(10), GETDATE(), 101) is today's date text.
            DataTable today = SQLCEHelper.GetDTRecord("SELECT CONVERT(nvarchar(10), GETDATE(), 101) AS D");
            Assert.Equal(Today, today.Rows[0]["D"].ToString());
        }

        [Fact]
        public void CompletedTaskCheckReadsTheStatusTheTaskRowsAreWrittenWith()
        {
            SessionVariables.EmpID = "0";
            Assert.Equal(1, SQLCEHelper.InsertRecord("INSERT INTO PhyCountItems (ItemID,Date,EmpID,UpdateStatus) VALUES ('5','" + Today + "','0','False')"));
            SystemCommonMths.CreateAutoJob_DirectStockItems();
            DataTable details = SQLCEHelper.GetDTRecord("SELECT * FROM TaskDetails");
            Assert.Single(details.Rows);
            Assert.False(AlnorexGlobleMth.CheckCompletedTask());

            Assert.Equal(1, SQLCEHelper.UpdateRecord("UPDATE TaskDetails SET Status='True' WHERE ID='" + details.Rows[0]["ID"] + "'"));
            Assert.True(AlnorexGlobleMth.CheckCompletedTask());
        }

        [Fact]
        public void LiveQueriesAreAnsweredFromTheReplacementServerFile()
        {
            string live = Path.Combine(BinDir, "RMSLive.db");
            File.Delete(live);
            string[] answers;
            try { answers = (string[])InDomain(AskLive, "answers"); }
            finally { File.Delete(live); }
            Assert.Equal(new[] { "CUST00001", "CUST00008", "Ann Lee", "12.50", "1", "1", "Void", "~/img/1.png", "100.00" }, answers);
        }

        // Runs in the domain that reads App.config (RMSLiveConnectionString = RMSLive.db beside the exe).
        static void AskLive()
        {
            string cs = Connection.connect();
            string first = AlnorexGlobleMth.GetCustomerCode();
            SqlHelper.ExecuteNonQuery(cs, CommandType.Text, "INSERT INTO Customer (CustomerCode,FirstName,LastName) VALUES ('CUST00007','Ann','Lee')");
            SqlHelper.ExecuteNonQuery(cs, CommandType.Text, "INSERT INTO InvoiceMaster (InvType,InvNo,InvDate,Customer,GrandTotal,InvStatus) VALUES ('WalkIn','000000001',@D,1,'12.5','True')", new SqlParameter("@D", Today));
            SqlHelper.ExecuteNonQuery(cs, CommandType.Text, "INSERT INTO Employee (FirstName,Image) VALUES ('Ann','~/img/1.png')");
            SqlHelper.ExecuteNonQuery(cs, CommandType.Text, "INSERT INTO Item (Name,TaxInclude) VALUES ('Tea','True')");

            string updated = AlnorexGlobleMth.UpdateInvPayStatus("000000001", "Void").ToString();
            DataSet employee = AlnorexGlobleMth.GetEmployeeDetails("1");

            // InvDataTable casts the live TaxInclude to bool: a tax-inclusive 112.00 at 12% is 100.00.
            InvDataTable.CreateDTTable();
            InvDataTable.InsertDTTable(new[] { "1", "Tea", "2", "112.00", "224.00", "0", "0", "12", "26.88", "250.88" });
            InvDataTable.MinusDTTable("1");

            AppDomain.CurrentDomain.SetData("answers", new[]
            {
                first,
                AlnorexGlobleMth.GetCustomerCode(),
                AlnorexGlobleMth.GetCustomerName(1),
                AlnorexGlobleMth.GetInvAmount("000000001"),
                AlnorexGlobleMth.GetInvID("000000001").ToString(),
                updated,
                SqlHelper.ExecuteDataset(cs, CommandType.Text, "SELECT InvTranType FROM View_InvoiceCustomer WHERE InvStatus='True' AND InvDate='" + Today + "'").Tables[0].Rows[0][0].ToString(),
                employee.Tables[0].Rows[0]["Image"].ToString(),
                InvDataTable.TempDT.Rows[0]["TotalPrice"].ToString(),
            });
        }
    }
}
