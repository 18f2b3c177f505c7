/*
 * Lets a user mark employees of the current working shift for overtime. On load, the in-memory
 * employee table from LoggedEmp is filtered to rows whose OT value is neither "True" nor "1". The
 * result is bound to the grid, and a check box column is appended after the data columns. Submit
 * finds today's newest open ShiftRegister row for the working shift and sets OT in
 * EmployeeRegister for each checked employee. Each successful change is copied into LoggedEmp,
 * then the form reports the count, runs the employee register sync and closes.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace ObdeRo
{
    public partial class EmpOverTimeSetup : Form
    {
        ObdeRoFrontPage ObjObdeRoFront = new ObdeRoFrontPage();
        public EmpOverTimeSetup()
        {
            InitializeComponent();
        }

        private void pictureBox1_Click(object sender, EventArgs e)
        {
            this.Close();

        }

        private void EmpOverTimeSetup_Load(object sender, EventArgs e)
        {
            ShowCurrentShiftEmployee();
        }

        private void ShowCurrentShiftEmployee()
        {
            try
            {
                // The filter keeps rows whose OT is null or any text other than "True" and "1". If
                // no rows remain, CopyToDataTable throws on the empty sequence and the empty catch
                // leaves the grid unbound.
                DataTable tempEmpDT = ObdeRo.App_Code.LoggedEmp.TempEmpDT;

                // Query the data table.
                var empRows =
                    from r in tempEmpDT.AsEnumerable()
                    where r.Field<string>("OT") != "True"
                        && r.Field<string>("OT") != "1"
                    select r;

                DataTable FilterItemTable = empRows.CopyToDataTable();

                if (FilterItemTable.Rows.Count > 0)
                {
                    DGVLoggedEmp.DataSource = FilterItemTable;

                    DataGridViewCheckBoxColumn chkClmn = new DataGridViewCheckBoxColumn();
                    chkClmn.ValueType = typeof(bool);
                    chkClmn.Name = "Chk";
                    chkClmn.HeaderText = "Select";
                    DGVLoggedEmp.Columns.Add(chkClmn);

                    // Only the column at index 6 stays editable. The check box column is appended
                    // after the bound columns, so it sits at index 6 when the table has six
                    // columns.
                    foreach (DataGridViewColumn column in DGVLoggedEmp.Columns)
                    {
                        if (column.Index.Equals(6))
                        {
                            column.ReadOnly = false;
                        }
                        else
                        {
                            column.ReadOnly = true;
                        }
                    }
                }
            }
            catch (Exception ex)
            { }
        }

        private void BtnSubmit_MouseEnter(object sender, EventArgs e)
        {
            BtnSubmit.BackColor = Color.FromArgb(99, 55, 150);
            BtnSubmit.ForeColor = Color.White;
        }

        private void BtnSubmit_MouseLeave(object sender, EventArgs e)
        {
            BtnSubmit.BackColor = System.Drawing.Color.Transparent;
            BtnSubmit.ForeColor = Color.FromArgb(99, 55, 150);
        }

        private void BtnSubmit_Click(object sender, EventArgs e)
        {
            try
            {
                int records = 0;

                string ShiftRegisterID = "";
                // ORDER BY ID DESC makes the newest open register row win. If there is no open
                // row, ShiftRegisterID stays empty and the updates below match ShiftID=''.
                string Query2 = "SELECT * FROM [ShiftRegister] WHERE ShiftID='" + SqlText(ObdeRo.App_Code.SessionVariables.WorkingShift) + "' AND Date LIKE '" + DateTime.Now.ToString("MM/dd/yyyy") + "' AND CloseStatus='0' Order By ID DESC";
                DataTable dt = ObdeRo.App_Code.SQLCEHelper.GetDTRecord(Query2);
                if (dt.Rows.Count > 0)
                    ShiftRegisterID = dt.Rows[0]["ID"].ToString();

                for (int j = 0; j < DGVLoggedEmp.Rows.Count; j++)
                {
                    // Cells[6] is read as the check box and Cells[0] as the employee ID. An
                    // untouched check cell can hold null, which Convert.ToBoolean turns into
                    // false.
                    DataGridViewCheckBoxCell cell = DGVLoggedEmp.Rows[j].Cells[6] as DataGridViewCheckBoxCell;
                    string SelectedEmpId = DGVLoggedEmp.Rows[j].Cells[0].Value.ToString();
                    if (Convert.ToBoolean(cell.Value))
                    {
                        // The in-memory OT flag is set only after the database update changes a row.

                        string UpdateQuery = "UPDATE EmployeeRegister set OT='" + true + "' WHERE ShiftID='" + SqlText(ShiftRegisterID) + "' AND EmpID='" + SqlText(SelectedEmpId) + "'";
                        // records counts only employees whose UPDATE changed at least one row, so
                        // the message can show fewer than were ticked.
                        int records2 = ObdeRo.App_Code.SQLCEHelper.UpdateRecord(UpdateQuery);
                        if (records2 > 0)
                        {
                         records++;
                         ObdeRo.App_Code.LoggedEmp.UpdateOTStatus(SelectedEmpId);
                        }
                    }
                }
                MessageBox.Show(records + " Employee / Cashier Records Set For Overtime.");
                ObdeRo.App_Code.SyncTasks.AutoSync_EmployeeRegister();
                this.Close();
            }
            catch (Exception ex)
            {
                // On any exception the message is shown and the form stays open without running
                // the sync.
                MessageBox.Show(ex.Message);
            }
        }

        // doubles single quotes so a value stays inside its SQL string literal
        private static string SqlText(object value)
        {
            return Convert.ToString(value).Replace("'", "''");
        }
    }
}
