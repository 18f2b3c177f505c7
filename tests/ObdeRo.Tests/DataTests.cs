using System.Data;
using ObdeRo.App_Code;
using Xunit;

namespace ObdeRo.Tests
{
    /// <summary>
    /// The data layer: task rows in the local database RMSWebCE.sdf, written and read
    /// through SQLCEHelper and the App_Code classes with the program's own SQL.
    /// </summary>
    public class DataTests : TestEnv
    {
        public DataTests() : base(blid: "1")
        {
            SessionVariables.WorkingShift = "1";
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
    }
}
