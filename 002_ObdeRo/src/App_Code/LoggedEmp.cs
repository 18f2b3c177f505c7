/*
 * Tracks the employees signed in on this terminal in a shared, process-wide table, TempEmpDT, with
 * one row per employee and all cells stored as text. CreateDTTable must run before anything else,
 * because the table starts with no columns. ActiveStatus marks whose session is current:
 * UpdateActiveStatus sets one employee to True and the others to False, UpdateLockStatus clears
 * one employee's status, and ReturnCurrActive finds the employee whose status is True. OT is a
 * separate per-employee flag that UpdateOTStatus only ever sets to "True".
 */
using System;
using System.Windows;
using System.Data;
using System.Data.SqlClient;
using ObdeRo.App_Code;
using Microsoft.Synchronization;
using Microsoft.Synchronization.Data;
using Microsoft.Synchronization.Data.SqlServerCe;
using Microsoft.Synchronization.Data.SqlServer;
using System.Security.Cryptography;


namespace ObdeRo.App_Code
{
    public class LoggedEmp
    {
        #region Employee Logged

        /// <summary>
        /// Replaces the table, so signed-in rows from before are lost; the column check is always
        /// true on the new table.
        /// </summary>
        public static void CreateDTTable()
        {
        
            
            TempEmpDT = new DataTable(); 
            if (TempEmpDT.Columns.Count == 0)
            {
                TempEmpDT.Columns.Add("ID", typeof(string));
                TempEmpDT.Columns.Add("PINNo", typeof(string));
                TempEmpDT.Columns.Add("Name", typeof(string));
                TempEmpDT.Columns.Add("Desi", typeof(string));
                TempEmpDT.Columns.Add("ActiveStatus", typeof(string));
                TempEmpDT.Columns.Add("OT", typeof(string));
            }
            

        }

        /// <summary>
        /// Needs six entries in column order ID, PINNo, Name, Desi, ActiveStatus, OT; duplicate IDs
        /// are not checked.
        /// </summary>
        public static void InsertDTTable(string[] EmpArray)
        {
          
            TempEmpDT.Rows.Add(EmpArray[0], EmpArray[1], EmpArray[2], EmpArray[3], EmpArray[4], EmpArray[5]);
           
        }

        /// <summary>
        /// With duplicate IDs the earliest row wins, because the backward scan overwrites on each
        /// match; an unknown ID returns six nulls.
        /// </summary>
        public static string[] SelectDTTable(string ID)
        {
            string[] EmpArray = new string[6];
            for (int i = TempEmpDT.Rows.Count - 1; i >= 0; i--)
            {
                DataRow row = TempEmpDT.Rows[i];
                if (row[0].ToString() == ID)
                {
                    EmpArray[0] = ID.ToString();
                    EmpArray[1] = row["PINNo"].ToString();
                    EmpArray[2] = row["Name"].ToString();
                    EmpArray[3] = row["Desi"].ToString();
                    EmpArray[4] = row["ActiveStatus"].ToString();
                    EmpArray[5] = row["OT"].ToString();

                }
            }
            return EmpArray;
        }

        /// <summary>
        /// Matches the ID text against RecordID written as a number; slot 0 of the array is not
        /// used.
        /// </summary>
        public static void UpdateDTTable(int RecordID, string[] EmpArray)
        {
            
            for (int i = TempEmpDT.Rows.Count - 1; i >= 0; i--)
            {
                DataRow row = TempEmpDT.Rows[i];
                if (row[0].ToString() == RecordID.ToString())
                {
                    row["PINNo"] = EmpArray[1].ToString();
                    row["Name"] = EmpArray[2].ToString();
                    row["Desi"] = EmpArray[3].ToString();
                    row["ActiveStatus"] = EmpArray[4].ToString();
                    row["OT"] = EmpArray[5].ToString();

                }
            }

        }

        public static void UpdateDTTable(string ItemID, string[] EmpArray)
        {
          
            for (int i = TempEmpDT.Rows.Count - 1; i >= 0; i--)
            {
                DataRow row = TempEmpDT.Rows[i];
                if (row[0].ToString() == ItemID.ToString())
                {
                    row["PINNo"] = EmpArray[1].ToString();
                    row["Name"] = EmpArray[2].ToString();
                    row["Desi"] = EmpArray[3].ToString();
                    row["ActiveStatus"] = EmpArray[4].ToString();
                    row["OT"] = EmpArray[5].ToString();

                }
            }

        }

        /// <summary>
        /// Walks backward so deletions do not skip rows, then AcceptChanges removes the rows marked
        /// as deleted.
        /// </summary>
        public static void DeletDTTable(string ID)
        {
           
            for (int i = TempEmpDT.Rows.Count - 1; i >= 0; i--)
            {
                DataRow row = TempEmpDT.Rows[i];
                if (row[0].ToString() == ID)
                    row.Delete();
            }
            TempEmpDT.AcceptChanges();
        }

        /// <summary>
        /// The chosen ID gets true, stored as the text "True" in the string column. Every other row
        /// whose status is not empty gets "False", so a status cleared by UpdateLockStatus stays
        /// empty.
        /// </summary>
        public static void UpdateActiveStatus(string RecordID)
        {
            
            for (int i = TempEmpDT.Rows.Count - 1; i >= 0; i--)
            {
                DataRow row = TempEmpDT.Rows[i];
                if (row[0].ToString() == RecordID)
                {

                    row["ActiveStatus"] = true;
                }
                else
                {
                    if (row["ActiveStatus"].ToString() != "")
                        row["ActiveStatus"] = false;

                }
            }

        }

        /// <summary>
        /// Clears the status so that ReturnCurrActive no longer picks this employee and
        /// UpdateActiveStatus leaves it empty.
        /// </summary>
        public static void UpdateLockStatus(string RecordID)
        {
            
            for (int i = TempEmpDT.Rows.Count - 1; i >= 0; i--)
            {
                DataRow row = TempEmpDT.Rows[i];
                if (row[0].ToString() == RecordID)
                {
                    row["ActiveStatus"] = null;
                }
            }

        }

        public static void UpdateOTStatus(string RecordID)
        {
            
            for (int i = TempEmpDT.Rows.Count - 1; i >= 0; i--)
            {
                DataRow row = TempEmpDT.Rows[i];
                if (row[0].ToString() == RecordID)
                {

                    row["OT"] = "True";
                }
            }

        }

        /// <summary>
        /// Returns the ID of the highest-index row whose status is exactly "True", or an empty
        /// string when there is none.
        /// </summary>
        public static String ReturnCurrActive()
        {
            string RecordID = "";

            for (int i = TempEmpDT.Rows.Count - 1; i >= 0; i--)
            {
                DataRow row = TempEmpDT.Rows[i];
             
                if (row["ActiveStatus"].ToString() == "True")
                {
                    RecordID = row["ID"].ToString();
                    break;
                }
            }

            return RecordID;
        }

        /// <summary>
        /// Returns the status text of the last row with this ID, which may be "True", "False" or
        /// empty; an unknown ID also gives an empty string.
        /// </summary>
        public static String ReturnEmpStatus(string EmpID)
        {
            string RecordID = "";

            for (int i = TempEmpDT.Rows.Count - 1; i >= 0; i--)
            {
                DataRow row = TempEmpDT.Rows[i];

                if (row["ID"].ToString() == EmpID)
                {
                    RecordID = row["ActiveStatus"].ToString();
                    break;
                }
            }

            return RecordID;
        }

        #endregion

        /// <summary>
        /// Declared last but set up when the type is first used; it has no columns until
        /// CreateDTTable runs.
        /// </summary>
        public static DataTable TempEmpDT = new DataTable();
        public static string[] EmpArray = new string[6];

    }
}
