/*
 * Clocks an employee in, in three steps. First, a four-digit PIN is checked against employees
 * already logged in and against the Employee table. Next, the employee's shift for today, read
 * from EmployeeShiftSetting by weekday and week of the month, must equal the session's working
 * shift, and the password must match the PIN's record. Only then does a Proceed button appear. It
 * records the login in LoggedEmp and in EmployeeRegister against today's open ShiftRegister row,
 * sets SessionVariables.EmpID, raises UpdateEventHandler and closes the form. EmpRec carries the
 * matched employee's values from the password step to Proceed.
 */
#region USAGE NAMESPACE
using System;

using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using ObdeRo.App_Code;
using System.Data.Common;
using System.Data.SqlServerCe;
using Microsoft.Reporting.WinForms;
#endregion
namespace ObdeRo
{
    /// <summary>
    /// Form for employee clock-in
    /// </summary>
    public class EmpClockIn : Form
    {
        #region UPDATEDELEGATE PART

        /// <summary>
        /// Payload of the clock-in notification; the only raise in this form passes it with Data
        /// left unset.
        /// </summary>
        public class UpdateEventArgs : EventArgs
        {

            private string data;

            public string Data
            {
                get { return data; }
                set { data = value; }
            }
        }

        public delegate void updatedelegate(object sender, UpdateEventArgs Args);

        /// <summary>
        /// Backing delegate for UpdateEventHandler, whose add and remove accessors combine handlers
        /// into this field. It is invoked once, from the Proceed click, before the form closes.
        /// </summary>
        private updatedelegate UpdateEvent;
        public event updatedelegate UpdateEventHandler
        {
            add { UpdateEvent += value; }
            remove { UpdateEvent -= value; }
        }

        #endregion

        #region FORM PART
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Button btnCardReceiptYes;
        private Microsoft.Reporting.WinForms.ReportViewer reportViewer1;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.PictureBox pictureBox1;
        private System.Windows.Forms.Panel PnlPIN;
        private System.Windows.Forms.Label LBLPINError;
        private System.Windows.Forms.TextBox TBPIN;
        private System.Windows.Forms.Label LBLPIN;
        private System.Windows.Forms.Panel PnlPass;
        private System.Windows.Forms.Label LBLPassError;
        private System.Windows.Forms.TextBox TBPass;
        private System.Windows.Forms.Label label5;
        private ObdeRo.InvoicePrintForms.CardInvoicePrint ObjCardInvoicePrint = new ObdeRo.InvoicePrintForms.CardInvoicePrint();
        private System.ComponentModel.IContainer components = null;
        #endregion
        /// <summary>
        /// Six values of the employee who passed the password step, in the order GetEmpRecord
        /// returns them; index 0 is the employee ID used by the Proceed click. The Proceed button
        /// stays hidden until ProcessPassData has replaced this array, so its entries are null
        /// before that.
        /// </summary>
        private string[] EmpRec = new string[6];

        public EmpClockIn(SaleFrontPage SFrontPage)
        {
            InitializeComponent();
        }

        private static string EscapeSql(string value)
        {
            return value == null ? value : value.Replace("'", "''");
        }

        /// <summary>
        /// The designer leaves the PIN panel hidden, so the form only becomes usable here: the
        /// panel is shown at the spot the password panel later takes, and the PIN box gets focus.
        /// </summary>
        private void FormCardReceipt_Load(object sender, EventArgs e)
        {
            PnlPIN.Visible = true;
            PnlPIN.Location = new Point(18, 62);
            TBPIN.Focus();
        }

        /// <summary>
        /// Runs only after a successful password check, since that is when the button is shown.
        /// Every database and LoggedEmp step sits in one try block, so a failure part way shows the
        /// exception message and leaves the form open with earlier steps already done.
        /// </summary>
        protected void btnCardReceiptYes_Click(object sender, EventArgs e)
        {
            try
            {
                // Adds the employee to LoggedEmp. LoggedEmp.TempEmpDT is the table ProcessPinData
                // searches to refuse a PIN that is already logged in.
                LoggedEmp.InsertDTTable(EmpRec);


                string ClockInEmpID = EmpRec[0];

                // Picks the newest ShiftRegister row (highest ID) for the session's working shift,
                // dated today and with CloseStatus 0. The date is matched as text in MM/dd/yyyy
                // form, so it must equal how that column was written. With no such row, ShiftRID
                // stays empty and an empty ShiftID is inserted.
                string ShiftRID = "";
                string SearchShiftR = "SELECT * FROM [ShiftRegister] WHERE ShiftID='" + SessionVariables.WorkingShift + "' AND Date LIKE '" + DateTime.Now.ToString("MM/dd/yyyy") + "' AND CloseStatus='0' Order By ID DESC";
                DataTable DTShiftR = SQLCEHelper.GetDTRecord(SearchShiftR);
                if (DTShiftR.Rows.Count > 0)
                    ShiftRID = DTShiftR.Rows[0]["ID"].ToString();

                // A new register row starts with zero billing and cash amounts, an empty
                // ClockOutTime, ClockOutStatus and OT written as False, and Status as True. The
                // clock-in time is the current HH:mm:ss.
                string InsertEmpReg = "INSERT INTO [EmployeeRegister] (ShiftID,EmpID,Date,ClockInTime,Billing,TotalBilling,VoidRtn,CashIn,CashOut,ClockOutTime,ClockOutStatus,Status,OT) VALUES ('" + ShiftRID + "','" + ClockInEmpID + "','" + DateTime.Now.ToString("MM/dd/yyyy") + "','" + DateTime.Now.ToString("HH:mm:ss") + "','0.00','0.00','0.00','0.00','0.00','','" + false + "','" + true + "','" + false + "')";
                int EmpInserted = SQLCEHelper.InsertRecord(InsertEmpReg);

                LoggedEmp.UpdateActiveStatus(ClockInEmpID);

                SessionVariables.EmpID = ClockInEmpID;

                // Subscribers run before Close, while SessionVariables.EmpID already holds the new
                // employee.
                UpdateEventArgs args = new UpdateEventArgs();
                UpdateEvent(this, args);

                this.Close();

            }
            catch (Exception ex) { MessageBox.Show(ex.Message); }
        }


        /// <summary>
        /// Closes without recording anything.
        /// </summary>
        private void pictureBox1_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Enter submits the trimmed PIN; Escape clears the box and keeps focus there.
        /// </summary>
        private void TBPIN_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return)
                ProcessPinData(TBPIN.Text.Trim());
            else if (e.KeyCode == Keys.Escape)
            {
                TBPIN.Text = "";
                TBPIN.Focus();
            }
        }

        /// <summary>
        /// Only a PIN of exactly four characters goes further; anything shorter gets the
        /// incomplete-PIN message. The PIN box's MaxLength of 4 keeps typed input from exceeding
        /// that.
        /// </summary>
        private void ProcessPinData(string PINNo)
        {
            if (PINNo.Length == 4)
            {
                bool FoundEmp = false;
                bool Active = false;
                // A PIN present in the PINNo column of LoggedEmp.TempEmpDT is refused with the
                // already-logged-in message before the Employee table is queried. The loop checks
                // every row even after a match.
                DataTable DTTempEmp = LoggedEmp.TempEmpDT;
                if (DTTempEmp.Rows.Count > 0)
                {
                    for (int i = 0; i < DTTempEmp.Rows.Count; i++)
                    {
                        if (DTTempEmp.Rows[i]["PINNo"].ToString() == PINNo.Trim().ToString())
                            FoundEmp = true;
                    }
                }

                if (FoundEmp)
                {
                    LBLPINError.Text = "The Employee Already Logged In";
                    TBPIN.Focus();
                }
                else
                {
                    // An empty result means no employee has this PIN.
                    DataTable DTRecord = GetEmployeeByPIN(PINNo);
                    if (DTRecord.Rows.Count > 0)
                        PinDataProcessCE(DTRecord);
                    else
                    {
                        LBLPINError.Text = "Entered PIN No Not Valid";
                        TBPIN.Focus();
                    }
                }
            }
            else
            {
                LBLPINError.Text = "Enter Complete PIN No";
                TBPIN.Focus();
            }
        }

        /// <summary>
        /// Decides from today's shift whether the password step opens. A week off shows an alert
        /// box and stops. An exact string match with SessionVariables.WorkingShift swaps the PIN
        /// panel for the password panel. An empty shift and any other shift each get their own
        /// message.
        /// </summary>
        private void PinDataProcessCE(DataTable DTRecord)
        {
            if (DTRecord.Rows.Count > 0)
            {
                bool todayIsWeekOff;
                string todayShift = GetTodayShift(DTRecord.Rows[0]["ID"].ToString(), out todayIsWeekOff);
                if (todayIsWeekOff)
                {
                    string error = "Today Is Your Off You Can Not Login";

                    AlnorexGlobleMth.ShowAlertBox("Error", error);
                    TBPIN.Focus();
                    return;
                }

                if (todayShift == SessionVariables.WorkingShift)
                {
                    PnlPIN.Visible = false;
                    PnlPass.Visible = true;
                    PnlPass.Location = new Point(18, 62);
                    TBPass.Focus();
                }
                else if (todayShift == "")
                {
                    LBLPINError.Text = "Shift Not Assign For This Employee";
                    TBPIN.Focus();
                }
                else
                {
                    LBLPINError.Text = "Your Are Login Into Wrong Shift";
                    TBPIN.Focus();
                }

            }
            else
            {
                LBLPINError.Text = "Invalid PIN No";
                TBPIN.Focus();
            }
        }

        /// <summary>
        /// Today's shift code of the employee from EmployeeShiftSetting ("" when none is set);
        /// also used by the front page at login.
        /// </summary>
        internal static string GetTodayShift(string empLoginId, out bool todayIsWeekOff)
        {
            // Comparisons use the current local date and weekday; the result stays empty when the
            // employee has no settings row or today is a week off.
            todayIsWeekOff = false;
            string empShift = "";
            string thisDay = System.DateTime.Now.DayOfWeek.ToString();

            // A valid date always gives 1 to 5, so the inner switches below cover every case. A 0
            // comes only from an exception caught in GetWeekNumberOfMonth, and it leaves
            // todayShift empty.
            int WeekNumber = GetWeekNumberOfMonth(System.DateTime.Now.Date);

            string todayShift = "";

            empShift = "SELECT * FROM [EmployeeShiftSetting] WHERE EmpID='" + empLoginId + "'";
            DataTable empShiftDt = SQLCEHelper.GetDTRecord(empShift);

            if (empShiftDt.Rows.Count > 0)
            {
                // Only the first settings row is read. WeekOff is split on commas, and each part
                // is compared exactly with the upper-case English weekday name, which
                // DayOfWeek.ToString gives as the enum name. So SUNDAY matches, but Sunday or a
                // part with a leading space does not.
                string weekOff = empShiftDt.Rows[0]["WeekOff"].ToString();
                string[] wArray = weekOff.Split(',');
                todayIsWeekOff = false;
                for (int i = 0; i < wArray.Length; i++)
                {
                    if (wArray[i].ToString() != "" && wArray[i] != null)
                    {
                        if (wArray[i].ToString() == thisDay.ToUpper())
                            todayIsWeekOff = true;
                    }
                }
                if (!todayIsWeekOff)
                {
                    // For the weekday, an All value other than "0" is the shift for every week.
                    // With "0", the shift comes from that day's column for the week of the month,
                    // Ist to Vth; e.g. on a Monday in week 3 with MonAll = "0" it is MonIIIrd. An
                    // empty All value is not "0", so it is returned and the caller reports that no
                    // shift is assigned.
                    switch (thisDay.ToUpper())
                    {
                        case "SUNDAY":
                            if (empShiftDt.Rows[0]["SunAll"].ToString() != "0")
                            {
                                todayShift = empShiftDt.Rows[0]["SunAll"].ToString();
                            }
                            else
                            {
                                switch (WeekNumber)
                                {
                                    case 1:
                                        todayShift = empShiftDt.Rows[0]["SunIst"].ToString();
                                        break;
                                    case 2:
                                        todayShift = empShiftDt.Rows[0]["SunIInd"].ToString();
                                        break;
                                    case 3:
                                        todayShift = empShiftDt.Rows[0]["SunIIIrd"].ToString();
                                        break;
                                    case 4:
                                        todayShift = empShiftDt.Rows[0]["SunIVth"].ToString();
                                        break;
                                    case 5:
                                        todayShift = empShiftDt.Rows[0]["SunVth"].ToString();
                                        break;
                                }
                            }
                            break;
                        case "MONDAY":
                            if (empShiftDt.Rows[0]["MonAll"].ToString() != "0")
                            {
                                todayShift = empShiftDt.Rows[0]["MonAll"].ToString();
                            }
                            else
                            {
                                switch (WeekNumber)
                                {
                                    case 1:
                                        todayShift = empShiftDt.Rows[0]["MonIst"].ToString();
                                        break;
                                    case 2:
                                        todayShift = empShiftDt.Rows[0]["MonIInd"].ToString();
                                        break;
                                    case 3:
                                        todayShift = empShiftDt.Rows[0]["MonIIIrd"].ToString();
                                        break;
                                    case 4:
                                        todayShift = empShiftDt.Rows[0]["MonIVth"].ToString();
                                        break;
                                    case 5:
                                        todayShift = empShiftDt.Rows[0]["MonVth"].ToString();
                                        break;
                                }
                            }
                            break;
                        case "TUESDAY":
                            if (empShiftDt.Rows[0]["TueAll"].ToString() != "0")
                            {
                                todayShift = empShiftDt.Rows[0]["TueAll"].ToString();
                            }
                            else
                            {
                                switch (WeekNumber)
                                {
                                    case 1:
                                        todayShift = empShiftDt.Rows[0]["TueIst"].ToString();
                                        break;
                                    case 2:
                                        todayShift = empShiftDt.Rows[0]["TueIInd"].ToString();
                                        break;
                                    case 3:
                                        todayShift = empShiftDt.Rows[0]["TueIIIrd"].ToString();
                                        break;
                                    case 4:
                                        todayShift = empShiftDt.Rows[0]["TueIVth"].ToString();
                                        break;
                                    case 5:
                                        todayShift = empShiftDt.Rows[0]["TueVth"].ToString();
                                        break;
                                }
                            }
                            break;
                        case "WEDNESDAY":
                            if (empShiftDt.Rows[0]["WedAll"].ToString() != "0")
                            {
                                todayShift = empShiftDt.Rows[0]["WedAll"].ToString();
                            }
                            else
                            {
                                switch (WeekNumber)
                                {
                                    case 1:
                                        todayShift = empShiftDt.Rows[0]["WedIst"].ToString();
                                        break;
                                    case 2:
                                        todayShift = empShiftDt.Rows[0]["WedIInd"].ToString();
                                        break;
                                    case 3:
                                        todayShift = empShiftDt.Rows[0]["WedIIIrd"].ToString();
                                        break;
                                    case 4:
                                        todayShift = empShiftDt.Rows[0]["WedIVth"].ToString();
                                        break;
                                    case 5:
                                        todayShift = empShiftDt.Rows[0]["WedVth"].ToString();
                                        break;
                                }
                            }
                            break;
                        case "THURSDAY":
                            if (empShiftDt.Rows[0]["ThuAll"].ToString() != "0")
                            {
                                todayShift = empShiftDt.Rows[0]["ThuAll"].ToString();
                            }
                            else
                            {
                                switch (WeekNumber)
                                {
                                    case 1:
                                        todayShift = empShiftDt.Rows[0]["ThuIst"].ToString();
                                        break;
                                    case 2:
                                        todayShift = empShiftDt.Rows[0]["ThuIInd"].ToString();
                                        break;
                                    case 3:
                                        todayShift = empShiftDt.Rows[0]["ThuIIIrd"].ToString();
                                        break;
                                    case 4:
                                        todayShift = empShiftDt.Rows[0]["ThuIVth"].ToString();
                                        break;
                                    case 5:
                                        todayShift = empShiftDt.Rows[0]["ThuVth"].ToString();
                                        break;
                                }
                            }
                            break;
                        case "FRIDAY":
                            if (empShiftDt.Rows[0]["FriAll"].ToString() != "0")
                            {
                                todayShift = empShiftDt.Rows[0]["FriAll"].ToString();
                            }
                            else
                            {
                                switch (WeekNumber)
                                {
                                    case 1:
                                        todayShift = empShiftDt.Rows[0]["FriIst"].ToString();
                                        break;
                                    case 2:
                                        todayShift = empShiftDt.Rows[0]["FriIInd"].ToString();
                                        break;
                                    case 3:
                                        todayShift = empShiftDt.Rows[0]["FriIIIrd"].ToString();
                                        break;
                                    case 4:
                                        todayShift = empShiftDt.Rows[0]["FriIVth"].ToString();
                                        break;
                                    case 5:
                                        todayShift = empShiftDt.Rows[0]["FriVth"].ToString();
                                        break;
                                }
                            }
                            break;
                        case "SATURDAY":
                            if (empShiftDt.Rows[0]["SatAll"].ToString() != "0")
                            {
                                todayShift = empShiftDt.Rows[0]["SatAll"].ToString();
                            }
                            else
                            {
                                switch (WeekNumber)
                                {
                                    case 1:
                                        todayShift = empShiftDt.Rows[0]["SatIst"].ToString();
                                        break;
                                    case 2:
                                        todayShift = empShiftDt.Rows[0]["SatIInd"].ToString();
                                        break;
                                    case 3:
                                        todayShift = empShiftDt.Rows[0]["SatIIIrd"].ToString();
                                        break;
                                    case 4:
                                        todayShift = empShiftDt.Rows[0]["SatIVth"].ToString();
                                        break;
                                    case 5:
                                        todayShift = empShiftDt.Rows[0]["SatVth"].ToString();
                                        break;
                                }
                            }
                            break;
                    }
                }
            }

            // The shift code as stored, compared by callers as plain text.
            return todayShift;
        }

        /// <summary>
        /// Weeks are counted from the month's first Monday and run Monday to Sunday. Example: if
        /// the 1st is a Wednesday (DayOfWeek 3), the first Monday is the 6th, and the 20th gives
        /// (20 - 6) / 7 + 1 = 3. Days before the first Monday count as the last week of the
        /// previous month, so they get 4 or 5. On an exception, the message is shown and 0 is
        /// returned.
        /// </summary>
        private static int GetWeekNumberOfMonth(DateTime date)
        {
            int weekNumber = 0;

            try
            {
                //Get the first day of the month
                date = date.Date;
                DateTime firstMonthDay = new DateTime(date.Year, date.Month, 1);
                // (8 - DayOfWeek) % 7 is the number of days up to the next Monday, and 0 when the
                // 1st is itself a Monday. Sunday (0) gives 1; Saturday (6) gives 2.
                DateTime firstMonthMonday = firstMonthDay.AddDays((8 - (int)firstMonthDay.DayOfWeek) % 7);

                //If the first monday of the month comes after the date,
                //count from the first monday of the previous month
                if (firstMonthMonday > date)
                {
                    firstMonthDay = firstMonthDay.AddMonths(-1);
                    firstMonthMonday = firstMonthDay.AddDays((8 - (int)firstMonthDay.DayOfWeek) % 7);
                }
                // Integer division of the whole days since the week-1 Monday, e.g. 13 days gives
                // 13 / 7 + 1 = 2.
                weekNumber = (date - firstMonthMonday).Days / 7 + 1;



            }
            catch (Exception ex) { MessageBox.Show(ex.Message); }

            return weekNumber;
        }

        /// <summary>
        /// Enter checks the trimmed password together with the PIN box's text, which the hidden PIN
        /// panel still holds; Escape clears only the password.
        /// </summary>
        private void TBPass_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return)
                ProcessPassData(TBPass.Text.Trim(), TBPIN.Text.Trim());
            else if (e.KeyCode == Keys.Escape)
            {
                TBPass.Text = "";
                TBPass.Focus();
            }
        }

        /// <summary>
        /// The Employee row(s) of a PIN; also used by the front page at login.
        /// </summary>
        internal static DataTable GetEmployeeByPIN(string PINNo)
        {
            string SearchByPIN = "SELECT * FROM [Employee] WHERE PINNO='" + EscapeSql(PINNo.Trim()) + "'";
            return SQLCEHelper.GetDTRecord(SearchByPIN);
        }

        /// <summary>
        /// The six LoggedEmp values of the employee with this PIN and password, or null when they
        /// do not match; also used by the front page at login.
        /// </summary>
        internal static string[] GetEmpRecord(string PINNo, string Pass)
        {
            // Matches PIN and password in one query and reads only the first row. Convert.ToInt32
            // on the ID and Designation columns throws when they are not numeric text. The cashier
            // and designation names come from AlnorexGlobleMth lookups.
            string[] EmpRec = new string[6];
            string SearchByPIN = "SELECT * FROM [Employee] WHERE PINNO = '" + EscapeSql(PINNo.Trim()) + "' AND Password = '" + EscapeSql(Pass.Trim()) + "'";
            DataTable DTRecord = SQLCEHelper.GetDTRecord(SearchByPIN);
            if (DTRecord.Rows.Count > 0)
            {
                //: EmpRec[0] = Employee ID
                //: EmpRec[1] = PIN No
                //: EmpRec[2] = Cashier Name
                //: EmpRec[3] = Designation
                //: EmpRec[4] = "True"
                //: EmpRec[5] = "False"

                int EmpID = Convert.ToInt32(DTRecord.Rows[0]["ID"].ToString());
                int EmpDesignation = Convert.ToInt32(DTRecord.Rows[0]["Designation"].ToString());

                EmpRec[0] = EmpID.ToString();
                EmpRec[1] = DTRecord.Rows[0]["PINNo"].ToString();
                EmpRec[2] = AlnorexGlobleMth.GetCashierName(EmpID);
                EmpRec[3] = AlnorexGlobleMth.GetDesignationName(EmpDesignation);
                EmpRec[4] = "True";
                EmpRec[5] = "False";
                return EmpRec;
            }
            return null;
        }

        /// <summary>
        /// An empty password is refused without a query. Exceptions, including those from
        /// GetEmpRecord's conversions, are shown as a message box.
        /// </summary>
        private void ProcessPassData(string Pass, string PINNo)
        {
            try
            {
                if (Pass.Length > 0)
                {
                    string[] Found = GetEmpRecord(PINNo, Pass);
                    if (Found != null)
                    {
                        // Kept for the Proceed click, which the button shown below triggers.
                        EmpRec = Found;

                        LBLPassError.Text = "Login Success";
                        TBPass.Text = "";
                        LBLPassError.ForeColor = Color.Green;

                        btnCardReceiptYes.Visible = true;
                    }
                    else
                    {
                        LBLPassError.Text = "Invalid Password";
                        TBPass.Text = "";
                        TBPass.Focus();
                    }
                }
                else
                {
                    LBLPassError.Text = "Enter Password First ! ";
                    TBPass.Text = "";
                    TBPass.Focus();
                }
            }
            catch (Exception ex) { MessageBox.Show(ex.Message); }
        }

        /// <summary>
        /// Standard designer cleanup: releases the components container, then the form's own
        /// resources.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout. The PIN panel, the password panel and the Proceed button all start
        /// hidden, and the Load handler and the PIN and password steps reveal them in turn. Enter
        /// and Escape handling is wired to the two text boxes here.
        /// </summary>
        private void InitializeComponent()
        {
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.label7 = new System.Windows.Forms.Label();
            this.btnCardReceiptYes = new System.Windows.Forms.Button();
            this.reportViewer1 = new Microsoft.Reporting.WinForms.ReportViewer();
            this.panel1 = new System.Windows.Forms.Panel();
            this.PnlPIN = new System.Windows.Forms.Panel();
            this.PnlPass = new System.Windows.Forms.Panel();
            this.LBLPassError = new System.Windows.Forms.Label();
            this.TBPass = new System.Windows.Forms.TextBox();
            this.label5 = new System.Windows.Forms.Label();
            this.LBLPINError = new System.Windows.Forms.Label();
            this.TBPIN = new System.Windows.Forms.TextBox();
            this.LBLPIN = new System.Windows.Forms.Label();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.panel1.SuspendLayout();
            this.PnlPIN.SuspendLayout();
            this.PnlPass.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 15.25F);
            this.label1.Location = new System.Drawing.Point(13, 4);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(293, 33);
            this.label1.TabIndex = 0;
            this.label1.Text = "New Employee Clock IN";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label2
            // 
            this.label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label2.Location = new System.Drawing.Point(14, 45);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(320, 1);
            this.label2.TabIndex = 1;
            this.label2.Text = "label2";
            // 
            // label7
            // 
            this.label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label7.Location = new System.Drawing.Point(13, 197);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(320, 1);
            this.label7.TabIndex = 1;
            this.label7.Text = "label2";
            // 
            // btnCardReceiptYes
            // 
            this.btnCardReceiptYes.BackColor = System.Drawing.Color.LimeGreen;
            this.btnCardReceiptYes.FlatAppearance.BorderSize = 0;
            this.btnCardReceiptYes.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnCardReceiptYes.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnCardReceiptYes.ForeColor = System.Drawing.Color.White;
            this.btnCardReceiptYes.Location = new System.Drawing.Point(13, 209);
            this.btnCardReceiptYes.Name = "btnCardReceiptYes";
            this.btnCardReceiptYes.Size = new System.Drawing.Size(320, 36);
            this.btnCardReceiptYes.TabIndex = 2;
            this.btnCardReceiptYes.Text = "Proceed....";
            this.btnCardReceiptYes.UseVisualStyleBackColor = false;
            this.btnCardReceiptYes.Visible = false;
            this.btnCardReceiptYes.Click += new System.EventHandler(this.btnCardReceiptYes_Click);
            // 
            // reportViewer1
            // 
            this.reportViewer1.Location = new System.Drawing.Point(18, 337);
            this.reportViewer1.Name = "reportViewer1";
            this.reportViewer1.Size = new System.Drawing.Size(0, 0);
            this.reportViewer1.TabIndex = 3;
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.Color.White;
            this.panel1.Controls.Add(this.PnlPass);
            this.panel1.Controls.Add(this.PnlPIN);
            this.panel1.Controls.Add(this.pictureBox1);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.reportViewer1);
            this.panel1.Controls.Add(this.label7);
            this.panel1.Controls.Add(this.btnCardReceiptYes);
            this.panel1.Location = new System.Drawing.Point(6, 6);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(346, 259);
            this.panel1.TabIndex = 7;
            // 
            // PnlPIN
            // 
            this.PnlPIN.Controls.Add(this.LBLPINError);
            this.PnlPIN.Controls.Add(this.TBPIN);
            this.PnlPIN.Controls.Add(this.LBLPIN);
            this.PnlPIN.Location = new System.Drawing.Point(16, 62);
            this.PnlPIN.Name = "PnlPIN";
            this.PnlPIN.Size = new System.Drawing.Size(315, 116);
            this.PnlPIN.TabIndex = 8;
            this.PnlPIN.Visible = false;
            // 
            // PnlPass
            // 
            this.PnlPass.Controls.Add(this.LBLPassError);
            this.PnlPass.Controls.Add(this.TBPass);
            this.PnlPass.Controls.Add(this.label5);
            this.PnlPass.Location = new System.Drawing.Point(18, 184);
            this.PnlPass.Name = "PnlPass";
            this.PnlPass.Size = new System.Drawing.Size(315, 116);
            this.PnlPass.TabIndex = 9;
            this.PnlPass.Visible = false;
            // 
            // LBLPassError
            // 
            this.LBLPassError.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBLPassError.ForeColor = System.Drawing.Color.Red;
            this.LBLPassError.Location = new System.Drawing.Point(5, 67);
            this.LBLPassError.Name = "LBLPassError";
            this.LBLPassError.Size = new System.Drawing.Size(306, 42);
            this.LBLPassError.TabIndex = 2;
            this.LBLPassError.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // TBPass
            // 
            this.TBPass.Font = new System.Drawing.Font("Microsoft Sans Serif", 10.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBPass.Location = new System.Drawing.Point(89, 18);
            this.TBPass.Multiline = true;
            this.TBPass.Name = "TBPass";
            this.TBPass.PasswordChar = '*';
            this.TBPass.Size = new System.Drawing.Size(218, 30);
            this.TBPass.TabIndex = 1;
            this.TBPass.KeyDown += new System.Windows.Forms.KeyEventHandler(this.TBPass_KeyDown);
            // 
            // label5
            // 
            this.label5.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label5.Location = new System.Drawing.Point(3, 16);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(80, 30);
            this.label5.TabIndex = 0;
            this.label5.Text = "Password : ";
            this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // LBLPINError
            // 
            this.LBLPINError.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBLPINError.ForeColor = System.Drawing.Color.Red;
            this.LBLPINError.Location = new System.Drawing.Point(5, 67);
            this.LBLPINError.Name = "LBLPINError";
            this.LBLPINError.Size = new System.Drawing.Size(306, 42);
            this.LBLPINError.TabIndex = 2;
            this.LBLPINError.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // TBPIN
            // 
            this.TBPIN.Font = new System.Drawing.Font("Microsoft Sans Serif", 10.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBPIN.Location = new System.Drawing.Point(89, 18);
            this.TBPIN.MaxLength = 4;
            this.TBPIN.Multiline = true;
            this.TBPIN.Name = "TBPIN";
            this.TBPIN.Size = new System.Drawing.Size(218, 30);
            this.TBPIN.TabIndex = 1;
            this.TBPIN.KeyDown += new System.Windows.Forms.KeyEventHandler(this.TBPIN_KeyDown);
            // 
            // LBLPIN
            // 
            this.LBLPIN.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBLPIN.Location = new System.Drawing.Point(3, 16);
            this.LBLPIN.Name = "LBLPIN";
            this.LBLPIN.Size = new System.Drawing.Size(80, 30);
            this.LBLPIN.TabIndex = 0;
            this.LBLPIN.Text = "PIN No : ";
            this.LBLPIN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // pictureBox1
            // 
            this.pictureBox1.Image = ObdeRo.Properties.Resources.CloseBtn;
            this.pictureBox1.Location = new System.Drawing.Point(310, 0);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(36, 31);
            this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.pictureBox1.TabIndex = 7;
            this.pictureBox1.TabStop = false;
            this.pictureBox1.Click += new System.EventHandler(this.pictureBox1_Click);
            // 
            // EmpClockIn
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.Salmon;
            this.ClientSize = new System.Drawing.Size(357, 271);
            this.Controls.Add(this.panel1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "EmpClockIn";
            this.Padding = new System.Windows.Forms.Padding(10);
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "FormCardReceipt";
            this.Load += new System.EventHandler(this.FormCardReceipt_Load);
            this.panel1.ResumeLayout(false);
            this.PnlPIN.ResumeLayout(false);
            this.PnlPIN.PerformLayout();
            this.PnlPass.ResumeLayout(false);
            this.PnlPass.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
