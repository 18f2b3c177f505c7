using System;
using System.Data;
using ObdeRo.App_Code;

namespace ObdeRo
{
    /// <summary>
    /// Unlocks a locked employee by PIN. When SessionVariables.LockEmpID names a locked employee of
    /// the strip, only that employee's PIN opens it; otherwise (nobody active) any signed-in
    /// employee's PIN does. The open EmployeeLockTiming row is closed, the employee becomes the
    /// active one and UpdateEventHandler is raised.
    /// </summary>
    public class LockScreen : EmpPinForm
    {
        public LockScreen(SaleFrontPage SFrontPage) : base("Screen Locked")
        {
        }

        protected override string FindEmp(string PINNo)
        {
            string UnlockID = "";
            string LockEmpID = SessionVariables.LockEmpID;
            string[] LockedEmp = LockEmpID == null ? new string[6] : LoggedEmp.SelectDTTable(LockEmpID);
            if (LockedEmp[0] != null && LockedEmp[4] == "")
            {
                if (LockedEmp[1] == PINNo)
                    UnlockID = LockedEmp[0];
            }
            else
            {
                DataTable DTTempEmp = LoggedEmp.TempEmpDT;
                for (int i = 0; i < DTTempEmp.Rows.Count; i++)
                {
                    if (DTTempEmp.Rows[i]["PINNo"].ToString() == PINNo)
                        UnlockID = DTTempEmp.Rows[i]["ID"].ToString();
                }
            }
            return UnlockID;
        }

        protected override void Unlock(string UnlockID)
        {
            CloseLockTiming(UnlockID);
            base.Unlock(UnlockID);
            SessionVariables.LockEmpID = "";
        }

        /// <summary>
        /// Closes the employee's open lock row (LBLockScreen wrote LockInTime): LockOutTime now,
        /// LockOutStatus true, NotWorkingTime the time spent locked.
        /// </summary>
        private static void CloseLockTiming(string EmpID)
        {
            DateTime Now = DateTime.Now;
            DataTable DT = InvDetails.GetCeTable("SELECT * FROM EmployeeLockTiming WHERE EmpID=@p0 AND LockOutStatus='0'", EmpID);
            string NotWorking = "";
            if (DT.Rows.Count > 0)
            {
                DateTime LockIn;
                if (DateTime.TryParse(DT.Rows[DT.Rows.Count - 1]["LockInTime"].ToString(), out LockIn))
                {
                    TimeSpan Span = Now.TimeOfDay - LockIn.TimeOfDay;
                    if (Span < TimeSpan.Zero)
                        Span = Span.Add(TimeSpan.FromDays(1));
                    NotWorking = new TimeSpan(Span.Hours, Span.Minutes, Span.Seconds).ToString();
                }
            }
            InvDetails.ExecuteCe("UPDATE EmployeeLockTiming SET LockOutTime=@p0, LockOutStatus=@p1, NotWorkingTime=@p2 WHERE EmpID=@p3 AND LockOutStatus='0'",
                Now.ToString("HH:mm:ss"), true, NotWorking, EmpID);
        }
    }
}
