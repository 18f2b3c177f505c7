using System;
using System.Data;
using ObdeRo.App_Code;

namespace ObdeRo.App_Code
{
    /// <summary>
    /// this class handles all methods associated with SafeRegister
    /// </summary>
    class SafeRegister
    {
        /// <summary>
        /// this method returns latest safe record
        /// </summary>
        /// <returns></returns>
        public static DataTable GetSafeRecord()
        {
            // The whole SafeAmt table is returned; callers treat its first row as the safe.
            DataTable dt = new DataTable();
            try
            {
                string Query = "SELECT * FROM SafeAmt";
                dt = SQLCEHelper.GetDTRecord(Query);
                return dt;
            }
            catch (Exception ex)
            {
                return dt;
            }
        }

        /// <summary>
        /// this method returns current safe amount
        /// </summary>
        /// <returns></returns>
        public static decimal GetCurrSafeAmt()
        {
            // Returns 0 both when no row exists and when reading or converting fails, so an empty
            // safe and a failure look the same.
            decimal CurrAmt = 0;
            try
            {
                DataTable dt = new DataTable();
               
                    dt=GetSafeRecord();
                    if (dt.Rows.Count > 0)
                        CurrAmt = Convert.ToDecimal(dt.Rows[0]["CurrAmt"].ToString());
                return CurrAmt;
            }
            catch (Exception ex)
            {
                return CurrAmt;
            }
        }

        /// <summary>
        /// this method inserts safe amount updation result in table for futher record keeping
        /// </summary>
        /// <param name="UpdationAmt">total amount inserted into safe</param>
        /// <param name="SafeFinalAmt">final safe amount</param>
        /// <returns></returns>
        public static int Safe_AmtUpdation(decimal UpdationAmt, decimal SafeFinalAmt)
        {
            int records = 0;
            try
            {
                 // Decimals are concatenated through the current culture, so 125.50 is written as
                 // "125.50" or "125,50" depending on the machine. Returns rows inserted, or 0 on
                 // failure.
                 string insertQuery = "INSERT INTO SafeAmtUpdate " +
                                    "(Date,Time,EmpID,TotalIn,FinalAmt,UpdationReason,Status) " +
                                    "VALUES ('" + DateTime.Now.ToString("MM/dd/yyyy") + "','" + DateTime.Now.ToString("HH:mm:ss") + "','" + 
                                    SqlText(SessionVariables.EmpID) + "','" + UpdationAmt + "','" + SafeFinalAmt + "','Deposit To Safe','"+true+"')";
                 records = SQLCEHelper.InsertRecord(insertQuery);
                return records;
            }
            catch (Exception e)
            {
                return records;
            }
        }

        /// <summary>
        /// this method updates current safe amount
        /// </summary>
        /// <param name="SafeFinalAmt"></param>
        /// <returns></returns>
        public static int Safe_CurrAmtUpdation(decimal SafeFinalAmt)
        {
            int records = 0;
            try
            {
                // With no WHERE clause, every SafeAmt row gets the new amount, keeping the first
                // row read by GetCurrSafeAmt in step. Returns rows changed, or 0 on failure.
                string updatetQuery = "UPDATE SafeAmt SET CurrAmt='" + SafeFinalAmt + "', LastUpdatedBy='"+SqlText(SessionVariables.EmpID)+"'";
                records = SQLCEHelper.UpdateRecord(updatetQuery);
                return records;
            }
            catch (Exception e)
            {
                return records;
            }
        }

        // doubles single quotes so a value stays inside its SQL string literal
        private static string SqlText(object value)
        {
            return Convert.ToString(value).Replace("'", "''");
        }

    }
}
