using System;
using System.Data;
using ObdeRo.App_Code;
using ObdeRo.Core.Models;

namespace ObdeRo.Core
{
    /// <summary>
    /// Reads the reserve fund records: the ReserveAmtUpdate table, one row per fund change (TotalIn
    /// for cash added, TotalOut for cash withdrawn, FinalAmt the balance after it).
    /// </summary>
    public class ReserveDomain
    {
        /// <summary>
        /// Value 0 (withdraw) when the newest change added cash, otherwise Value 1 (add).
        /// </summary>
        public InOutStatus VerifyReserve()
        {
            InOutStatus status = new InOutStatus { Value = 1, EmpUpdate = "", DateUpdate = "" };
            DataTable dt = InvDetails.GetCeTable("SELECT TOP(1) * FROM ReserveAmtUpdate ORDER BY ID DESC");
            if (dt.Rows.Count > 0)
            {
                DataRow row = dt.Rows[0];
                status.Value = Direction(row) == InOutStatus.IsIn_Current ? 0 : 1;
                int empId;
                int.TryParse(row["EmpID"].ToString(), out empId);
                status.EmpUpdate = AlnorexGlobleMth.GetCashierName(empId);
                status.DateUpdate = row["Date"] + " " + row["Time"];
            }
            return status;
        }

        /// <summary>
        /// Whether the newest record is today's and of that direction (InOutStatus.IsIn_Current or
        /// IsOut_Current); a further change of the same direction is added to it.
        /// </summary>
        public bool RetrieveReserveFund(string status)
        {
            return CurrentRecordID(status) != null;
        }

        internal static string CurrentRecordID(string status)
        {
            DataTable dt = InvDetails.GetCeTable("SELECT TOP(1) * FROM ReserveAmtUpdate ORDER BY ID DESC");
            if (dt.Rows.Count > 0 && dt.Rows[0]["Date"].ToString() == DateTime.Now.ToString("MM/dd/yyyy") && Direction(dt.Rows[0]) == status)
                return dt.Rows[0]["ID"].ToString();
            return null;
        }

        internal static string Direction(DataRow row)
        {
            decimal totalOut;
            decimal.TryParse(row["TotalOut"].ToString(), out totalOut);
            return totalOut > 0 ? InOutStatus.IsOut_Current : InOutStatus.IsIn_Current;
        }
    }

    /// <summary>
    /// Adds cash to or withdraws cash from the reserve fund: the ReserveAmtUpdate record and the
    /// ReserveAmt balance (CurrAmt, LastUpdatedBy, LastUpdateCount). isIn false means a withdrawal.
    /// </summary>
    public class ReserveTran
    {
        public void CreateReserveFund(decimal amount, string reason, Employee emp, bool isIn = true)
        {
            decimal after = ReserveData.Balance() + (isIn ? amount : -amount);
            InvDetails.ExecuteCe(@"INSERT INTO ReserveAmtUpdate (Date,Time,EmpID,CountIn100,CountIn50,CountIn20,CountIn10,CountIn5,CountIn1,
                CountInQuarter,CountInDime,CountInNickel,CountInPenny,CountOut100,CountOut50,CountOut20,CountOut10,CountOut5,
                CountOut1,CountOutQuarter,CountOutDime,CountOutNickel,CountOutPenny,TotalIn,TotalOut,FinalAmt,UpdationReason,Status)
                VALUES (@p0,@p1,@p2,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,@p3,@p4,@p5,@p6,1)",
                DateTime.Now.ToString("MM/dd/yyyy"), DateTime.Now.ToString("HH:mm:ss"), emp.EmployeeID,
                isIn ? amount : 0, isIn ? 0 : amount, after, reason);
            DataTable dt = InvDetails.GetCeTable("SELECT MAX(ID) AS ID FROM ReserveAmtUpdate");
            ReserveData.SetBalance(after, emp, dt.Rows[0]["ID"].ToString());
        }

        public void UpdateReserveFund(decimal amount, string reason, Employee emp, bool isIn = true)
        {
            string id = ReserveDomain.CurrentRecordID(isIn ? InOutStatus.IsIn_Current : InOutStatus.IsOut_Current);
            if (id == null)
            {
                CreateReserveFund(amount, reason, emp, isIn);
                return;
            }
            decimal after = ReserveData.Balance() + (isIn ? amount : -amount);
            InvDetails.ExecuteCe("UPDATE ReserveAmtUpdate SET " + (isIn ? "TotalIn=TotalIn+@p0" : "TotalOut=TotalOut+@p0") +
                ",FinalAmt=@p1,Time=@p2,EmpID=@p3,UpdationReason=@p4 WHERE ID=@p5",
                amount, after, DateTime.Now.ToString("HH:mm:ss"), emp.EmployeeID, reason, id);
            ReserveData.SetBalance(after, emp, id);
        }
    }

    /// <summary>
    /// The 36-character key that starts each reserve fund log line.
    /// </summary>
    public static class CashierController
    {
        static readonly Random random = new Random();
        const string chars = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789";

        public static string RandomNumber(int length)
        {
            char[] key = new char[length];
            lock (random)
            {
                for (int i = 0; i < length; i++)
                    key[i] = chars[random.Next(chars.Length)];
            }
            return new string(key);
        }
    }

    /// <summary>
    /// The reserve fund balance, kept in the single ReserveAmt row.
    /// </summary>
    internal static class ReserveData
    {
        /// <summary>The reserve balance, ReserveAmt.CurrAmt; 0 when the table is empty.</summary>
        internal static decimal Balance()
        {
            DataTable dt = InvDetails.GetCeTable("SELECT CurrAmt FROM ReserveAmt");
            decimal amount = 0;
            if (dt.Rows.Count > 0)
                decimal.TryParse(dt.Rows[0]["CurrAmt"].ToString(), out amount);
            return amount;
        }

        /// <summary>ReserveAmt holds a single row; it is created on the first change.</summary>
        internal static void SetBalance(decimal amount, Employee emp, string recordId)
        {
            int res = InvDetails.ExecuteCe("UPDATE ReserveAmt SET CurrAmt=@p0,LastUpdatedBy=@p1,LastUpdateCount=@p2", amount, emp.EmployeeID, recordId);
            if (res == 0)
                InvDetails.ExecuteCe(@"INSERT INTO ReserveAmt (CurrAmt,Curr100,Curr50,Curr20,Curr10,Curr5,Curr1,CurrQuarter,CurrDime,CurrNickel,CurrPenny,LastUpdatedBy,LastUpdateCount)
                    VALUES (@p0,0,0,0,0,0,0,0,0,0,0,@p1,@p2)", amount, emp.EmployeeID, recordId);
        }
    }
}
