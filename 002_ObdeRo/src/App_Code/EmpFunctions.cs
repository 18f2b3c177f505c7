/*
 * Decides whether to show the employee task popup. It reads the TaskMaster rows for the session's
 * OrgID whose date range covers today, then queries TaskDetails for each one to see whether the
 * given employee is assigned. If at least one match exists, it opens EmpTaskPopup as a modal
 * dialog. Values pass through SqlQuote before they go into the SQL text, and any exception is
 * shown in a message box.
 */
using System;

namespace ObdeRo.App_Code
{
    public class EmpFunctions
    {
        public static void ShowEmpTaskPopup(string EmpID)
        {
            try
            {
                bool isShow = false;
                // Dates are read from the 101 format (MM/dd/yyyy) as datetime values before comparing, so the range check
                // only holds if StartDate and EndDate are stored in that same form.
                string CurDatePopup = "SELECT * FROM TaskMaster WHERE OrgID='" + SqlQuote(SessionVariables.OrgID) + "' AND CONVERT(datetime, CONVERT(nvarchar(10), GETDATE(), 101), 101)>=CONVERT(datetime, [StartDate], 101) AND CONVERT(datetime, CONVERT(nvarchar(10), GETDATE(), 101), 101)<=CONVERT(datetime, [EndDate], 101) ";
                System.Data.DataTable dtPopup = App_Code.SQLCEHelper.GetDTRecord(CurDatePopup);
                if (dtPopup.Rows.Count > 0)
                {
                    // isShow only ever changes from false to true, so a single assigned task out
                    // of many is enough to show the popup.
                    for (int i = 0; i < dtPopup.Rows.Count; i++)
                    {
                        string StrTaskEmp = "SELECT * FROM TaskDetails WHERE TaskID='" + SqlQuote(dtPopup.Rows[i]["ID"].ToString()) + "' AND EmpID='" + SqlQuote(EmpID) + "'";
                        System.Data.DataTable dtTaskEmp = App_Code.SQLCEHelper.GetDTRecord(StrTaskEmp);
                        if (dtTaskEmp.Rows.Count > 0)
                        {
                            isShow = true;
                        }
                    }
                }

                // for Showing Task Popup
                if (isShow)
                {
                    ObdeRo.Emp.EmpTaskPopup obj = new Emp.EmpTaskPopup();
                    // ShowDialog blocks the caller until the popup closes.
                    obj.ShowDialog();
                }
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show(ex.Message);
            }
        }

        /// <summary>
        /// Doubles each single quote so that the value stays inside a quoted SQL literal: ab'c
        /// becomes ab''c. A null value becomes an empty string through Convert.ToString.
        /// </summary>
        private static string SqlQuote(object value)
        {
            return Convert.ToString(value).Replace("'", "''");
        }
    }
}
