/*
 * Runs the start-of-day cash count for a register. The operator counts each denomination with the
 * +, - and "o" buttons, and the handlers keep the running total in txtEndOfDay and the
 * per-denomination counts in the TBCount boxes. On confirmation, InsertStartOfDayData writes a
 * chain of rows (StartOfDay, ShiftCashDetails, ShiftRegister, EmployeeRegister), and each step
 * uses the IDs read back from the step before. It then opens the sale front page and closes this
 * form. Printing is optional: the newest StartOfDay row for today is loaded into a local RDLC
 * report, rendered to EMF page files by Export and CreateStream, and sent page by page to the
 * printer through Print and PrintPage. The text boxes hold the real state, and the decimal and int
 * fields are reloaded from them on every click.
 */
using System;
using System.Text;
using System.Drawing;
using System.IO;
using System.Collections.Generic;
using System.Data;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.Windows.Forms;
using Microsoft.Reporting.WinForms;
using ObdeRo.App_Code;
using ObdeRo.RegistersAccount;

namespace ObdeRo
{
    public partial class StartOfDay : Form
    {
        /// <summary>
        /// Pages rendered by Export, one stream per page, in page order. CreateStream fills it,
        /// PrintPage reads from it by pageIndex, and Print closes the streams. Each Export call
        /// replaces the list.
        /// </summary>
        private IList<Stream> streams;        

        /// <summary>
        /// Created together with this form and shown only after every start-of-day insert has
        /// succeeded.
        /// </summary>
        SaleFrontPage objSaleFrontPage = new SaleFrontPage();
        /// <summary>
        /// Scratch value: each counter handler reloads it from txtEndOfDay, changes it, and writes
        /// it back, so its value between clicks is not used.
        /// </summary>
        public decimal TotalCashInHand = 0;
        /// <summary>
        /// Scratch count for the denomination that was just clicked. It is reloaded from that
        /// denomination's TBCount box on each press.
        /// </summary>
        public int CurrCounter = 0;

        public StartOfDay()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Two prompts: a Yes on the first saves the count, and a Yes on the second also prints the
        /// receipt. A No on the first prompt discards the count through ClearCounter and saves
        /// nothing.
        /// </summary>
        private void btnStartOfDay_Click(object sender, EventArgs e)
        {
            try
            {
                DialogResult objDR = MessageBox.Show("You have counted money......... Do You Want To Continue ? ", "Are You Sure", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk);
                if (objDR.Equals(DialogResult.Yes))
                {
                    DialogResult objDR1 = MessageBox.Show("Your Counted Money Saved Successfully. Do You Want To Print Register Receipt Continue ? ", "Thank You...", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk);
                    if (objDR1.Equals(DialogResult.Yes))
                    {
                        // The insert runs before printing because GetSODDetails builds the receipt
                        // from the newest StartOfDay row for today, which is the row this call has
                        // just written.
                        InsertStartOfDayData();
                        PrintSODReceipt();
                    }
                    else
                    {
                        // A No on the second prompt still saves the count; only the receipt is
                        // skipped.
                        InsertStartOfDayData();
                    }

                }
                else
                {
                    // Clears the totals and counts but leaves the form open, so counting can start
                    // again.
                    ClearCounter(); 
                }
            }
            catch (Exception ex)
            {
            }
        }

        /// <summary>
        /// Sets the total and all ten count boxes back to "0". It does not change which boxes or
        /// +/- buttons are enabled, and it does not touch the reserve or safe amounts.
        /// </summary>
        private void ClearCounter()
        {
            try
            {
                txtEndOfDay.Text = "0";
                TBCount_100.Text = "0";
                TBCount_50.Text = "0";
                TBCount_20.Text = "0";
                TBCount_10.Text = "0";
                TBCount_5.Text = "0";
                TBCount_1.Text = "0";
                TBCount_Quarter.Text = "0";
                TBCount_Dime.Text = "0";
                TBCount_Penny.Text = "0";
                TBCount_Nickle.Text = "0";
            }
            catch (Exception ex)
            {
            }
        }

        /// <summary>
        /// Saves the count as four dependent inserts, each run only if the one before reports at
        /// least one affected row. The StartOfDay row comes first, then a ShiftCashDetails "Open"
        /// row, then a ShiftRegister row pointing at that cash row, then an EmployeeRegister row
        /// pointing at the shift. The first failed insert shows an alert naming that step and skips
        /// the rest. Only when all four succeed is the sale page shown and this form closed.
        /// </summary>
        private void InsertStartOfDayData()
        {
            try
            {
                // An empty employee ID in the session is stored as 0. Any other value must parse
                // as an int, or the catch below reports the error before anything is written.
                int EmpId = SessionVariables.EmpID.ToString() == "" ? 0 : Convert.ToInt32(SessionVariables.EmpID.ToString());
 
                // An empty count box counts as 0. Any other non-numeric text throws, and the catch
                // shows it as an alert, so nothing is written.
                decimal H_100 = TBCount_100.Text == "" ? 0 : Convert.ToDecimal(TBCount_100.Text);
                decimal H_50 = TBCount_50.Text == "" ? 0 : Convert.ToDecimal(TBCount_50.Text);
                decimal H_20 = TBCount_20.Text == "" ? 0 : Convert.ToDecimal(TBCount_20.Text);
                decimal H_10 = TBCount_10.Text == "" ? 0 : Convert.ToDecimal(TBCount_10.Text);
                decimal H_5 = TBCount_5.Text == "" ? 0 : Convert.ToDecimal(TBCount_5.Text);
                decimal H_1 = TBCount_1.Text == "" ? 0 : Convert.ToDecimal(TBCount_1.Text);
                    // The form has no half-dollar counter, so the Half column is always written as
                    // 0.
                    decimal H_Half = Convert.ToDecimal("0");
                decimal H_Quarter = TBCount_Quarter.Text == "" ? 0 : Convert.ToDecimal(TBCount_Quarter.Text);
                decimal H_Dime = TBCount_Dime.Text == "" ? 0 : Convert.ToDecimal(TBCount_Dime.Text);
                decimal H_Nickle = TBCount_Nickle.Text == "" ? 0 : Convert.ToDecimal(TBCount_Nickle.Text);
                decimal H_Penny = TBCount_Penny.Text == "" ? 0 : Convert.ToDecimal(TBCount_Penny.Text);

                // Values are concatenated into the SQL text. Counts use decimal ToString, the two
                // dates use fixed format strings, and the booleans become "False" or "True". The
                // Total column takes txtEndOfDay as typed, with single quotes doubled, and
                // EODStatus starts as False.
                string Command_Sod = "INSERT INTO StartOfDay (Date,DateTime,EmpID,Hundred,Fifty,Twenty,Ten,Five,One,Half,Quater,Dime,Nickel,Penny,Total,EODStatus) VALUES ('" + System.DateTime.Now.ToString("MM/dd/yyyy") + "','" + System.DateTime.Now.ToString("dddd, dd MMMM yyyy HH:mm:ss") + "','" + EmpId + "','" + H_100 + "','" + H_50 + "','" + H_20 + "','" + H_10 + "','" + H_5 + "','" + H_1 + "','" + H_Half + "','" + H_Quarter + "','" + H_Dime + "','" + H_Nickle + "','" + H_Penny + "','" + txtEndOfDay.Text.Replace("'", "''") + "','" + false + "')";

                // A result above zero is taken as success. Zero or a negative result takes the
                // "Error Inserting Start of Day Details" branch.
                int StartOfDay_InsertStatus = SQLCEHelper.InsertRecord(Command_Sod);
                if (StartOfDay_InsertStatus > 0)
                {
                        // Writes the same denomination counts and total again, tagged as the
                        // "Open" cash snapshot for the shift.
                        string Command_CashInfo = "INSERT INTO ShiftCashDetails(Type,Hundred,Fifty,Twenty,Ten,Five,One,Half,Quater,Dime,Nickel,Penny,Total) VALUES ('Open','" + H_100 + "','" + H_50 + "','" + H_20 + "','" + H_10 + "','" + H_5 + "','" + H_1 + "','" + H_Half + "','" + H_Quarter + "','" + H_Dime + "','" + H_Nickle + "','" + H_Penny + "','" + txtEndOfDay.Text.Replace("'", "''") + "')";

                        
                        int StartInfo_InsertStatus = SQLCEHelper.InsertRecord(Command_CashInfo);
                        if (StartInfo_InsertStatus > 0)
                        {
                            int LastCashInfID = 0;
                            // Sorting by ID descending puts the row just inserted first, and its
                            // ID links the shift register to this cash snapshot.
                            string LastInsertedCashInfo = "SELECT * FROM ShiftCashDetails Order By ID DESC";
                            DataTable dtLastInsertedCashInfo = SQLCEHelper.GetDTRecord(LastInsertedCashInfo);
                            if (dtLastInsertedCashInfo.Rows.Count > 0)
                            {
                                // If the table comes back empty, LastCashInfID stays 0 and the
                                // shift row is written with OpenCashDetailID 0.
                                LastCashInfID = Convert.ToInt32(dtLastInsertedCashInfo.Rows[0]["ID"].ToString());
                            }

                            string Query_ShiftReg = "";
                            Query_ShiftReg += "INSERT INTO [ShiftRegister] (ShiftID,Date,OpeningTime,OpenBy,Opening,OpenCashDetailID,Billing,TotalBilling,";
                            Query_ShiftReg += " CashIn,CashOut,ClosingTime,CloseBy,Closing,CloseCashDetailID,AmtInRegister,AmtToDeposite,CloseStatus,Status,ReserveAmtIn,ReserveAmtOut)";
                            // Opens a shift for SessionVariables.WorkingShift. Opening is the
                            // trimmed counted total and ReserveAmtIn is whatever txtReserveAmt
                            // holds. The billing, cash-in/out and closing amounts start at "0.00",
                            // the closing times and closers start blank, CloseStatus is False and
                            // Status is True.
                            Query_ShiftReg += " VALUES ('" + SessionVariables.WorkingShift + "','" + System.DateTime.Now.ToString("MM/dd/yyyy") + "','" + System.DateTime.Now.ToString("HH:mm:ss") + "'," + " '" + SessionVariables.EmpID + "','" + txtEndOfDay.Text.Trim().Replace("'", "''") + "','" + LastCashInfID + "','0.00','0.00','0.00','0.00','','','0.00','','0.00'," + " '0.00','" + false + "','" + true + "','" + txtReserveAmt.Text.Replace("'", "''") + "','0.00')";

                            int ShiftReg_InsertStatus = SQLCEHelper.InsertRecord(Query_ShiftReg);
                            if (ShiftReg_InsertStatus > 0)
                            {
                                string GetShiftID = "";
                                // Looks up today's open shift for the working shift code, newest
                                // first, to get its row ID for the employee register. If nothing
                                // matches, GetShiftID stays empty and the employee row gets an
                                // empty ShiftID.
                                string Qyery = "SELECT * FROM [ShiftRegister] WHERE ShiftID='" + SessionVariables.WorkingShift + "' AND Date LIKE '" + System.DateTime.Now.ToString("MM/dd/yyyy") + "' AND CloseStatus='0' Order By ID DESC";
                                DataTable dtShiftReg = SQLCEHelper.GetDTRecord(Qyery);
                                if (dtShiftReg.Rows.Count > 0)
                                    GetShiftID = dtShiftReg.Rows[0]["ID"].ToString();


                                // Clocks the logged-in employee into the shift, with zero billing
                                // and cash totals, a blank clock-out time, ClockOutStatus False,
                                // Status True and OT False.
                                string EmployeeReg = "INSERT INTO [EmployeeRegister] (ShiftID,EmpID,Date,ClockInTime,Billing,TotalBilling,VoidRtn,CashIn,CashOut,ClockOutTime,ClockOutStatus,Status,OT) VALUES ('" + GetShiftID + "','" + SessionVariables.EmpID + "','" + System.DateTime.Now.ToString("MM/dd/yyyy") + "','" + System.DateTime.Now.ToString("HH:mm:ss") + "','0.00','0.00','0.00','0.00','0.00','','" + false + "','" + true + "','" + false + "')";

                                int Emp_Insert_status = SQLCEHelper.InsertRecord(EmployeeReg);

                                if (Emp_Insert_status > 0)
                                {
                                    // The sale page opens first and this form closes afterwards.
                                    // When printing was chosen, btnStartOfDay_Click still goes on
                                    // to call PrintSODReceipt after this returns.
                                    AlnorexGlobleMth.showform(objSaleFrontPage);

                                    this.Close();
                                }
                                else
                                {
                                    AlnorexGlobleMth.ShowAlertBox("Error", "Logged Employee Details Not Save Successfully For Current Shift");
                                }
                            }
                            else
                            {
                                AlnorexGlobleMth.ShowAlertBox("Error", "Details Not Save Successfully For Current Shift");
                            }
                        }
                        else
                        {
                            AlnorexGlobleMth.ShowAlertBox("Error", "Cash Details Not Save Successfully For Current Shift");
                        }

                }
                else
                {
                    AlnorexGlobleMth.ShowAlertBox("Error", "Error Inserting Start of Day Details !");
                }

                // These sync calls run after any of the branches above, including one that only
                // showed a failure alert. An exception skips them and goes straight to the catch.
                SyncTasks.AutoSync_StartOfDay();
                SyncTasks.AutoSync_ShiftCashDetails();
                SyncTasks.AutoSync_ShiftRegister();
                SyncTasks.AutoSync_EmployeeRegister();
            }
            catch (Exception ex)
            {
                // Shows parse errors from the count boxes and exceptions from the inserts. Rows
                // already written before the exception stay in place.
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }

        /// <summary>
        /// Pressing + adds one unit of the denomination to its count and adds the denomination's
        /// value to the total in decimal arithmetic. The total box is rewritten on every press, so a
        /// hand-typed total is used as the base of the next step.
        /// </summary>
        private void Counter_Increament(object sender, EventArgs e)
        {
            try
            {
                // Text that is exactly a line break counts as a total of 0. InitializeComponent
                // starts the box as a line break followed by "0", and that text also parses as 0
                // because leading white space is allowed. Any other non-numeric text throws and is
                // shown as an alert.
                TotalCashInHand = txtEndOfDay.Text == "\r\n" ? 0 : Convert.ToDecimal(txtEndOfDay.Text);
                // The case labels match the control names set in InitializeComponent, so renaming
                // a button there silently stops its case from running.
                Button btn = (Button)sender;
                switch (btn.Name)
                {
                    case "BtnIncrease_100":
                        CurrCounter = TBCount_100.Text == "" ? 0 : Convert.ToInt32(TBCount_100.Text);
                        TotalCashInHand += 100;
                        ++CurrCounter;
                        TBCount_100.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_50":
                        CurrCounter = TBCount_50.Text == "" ? 0 : Convert.ToInt32(TBCount_50.Text);
                        TotalCashInHand += 50;
                        ++CurrCounter;
                        TBCount_50.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_20":
                        CurrCounter = TBCount_20.Text == "" ? 0 : Convert.ToInt32(TBCount_20.Text);
                        TotalCashInHand += 20;
                        ++CurrCounter;
                        TBCount_20.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_10":
                        CurrCounter = TBCount_10.Text == "" ? 0 : Convert.ToInt32(TBCount_10.Text);
                        TotalCashInHand += 10;
                        ++CurrCounter;
                        TBCount_10.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_5":
                        CurrCounter = TBCount_5.Text == "" ? 0 : Convert.ToInt32(TBCount_5.Text);
                        TotalCashInHand += 5;
                        ++CurrCounter;
                        TBCount_5.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_1":
                        CurrCounter = TBCount_1.Text == "" ? 0 : Convert.ToInt32(TBCount_1.Text);
                        ++TotalCashInHand;
                        ++CurrCounter;
                        TBCount_1.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_Quarter":
                        CurrCounter = TBCount_Quarter.Text == "" ? 0 : Convert.ToInt32(TBCount_Quarter.Text);
                        // Decimal addition keeps the cents exact. For example, a total of 12.35
                        // becomes 12.60 and a quarter count of 3 becomes 4.
                        TotalCashInHand += .25m;
                        ++CurrCounter;
                        TBCount_Quarter.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_Dime":
                        CurrCounter = TBCount_Dime.Text == "" ? 0 : Convert.ToInt32(TBCount_Dime.Text);
                        TotalCashInHand += .10m;
                        ++CurrCounter;
                        TBCount_Dime.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_Nickle":
                        CurrCounter = TBCount_Nickle.Text == "" ? 0 : Convert.ToInt32(TBCount_Nickle.Text);
                        TotalCashInHand += .05m;
                        ++CurrCounter;
                        TBCount_Nickle.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_Penny":
                        CurrCounter = TBCount_Penny.Text == "" ? 0 : Convert.ToInt32(TBCount_Penny.Text);
                        TotalCashInHand += .01m;
                        ++CurrCounter;
                        TBCount_Penny.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                }
            }
            catch (Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }

        /// <summary>
        /// Mirror of Counter_Increament. Pressing - removes one unit of the denomination from its
        /// count and subtracts its value from the total. Both the count and the total are left
        /// alone once the count is already 0.
        /// </summary>
        private void Counter_Decreament(object sender, System.EventArgs e)
        {
            try
            {
                // Uses the same base rule as the + handler: text that is exactly a line break is
                // 0, and other text must parse as a decimal.
                TotalCashInHand = txtEndOfDay.Text == "\r\n" ? 0 : Convert.ToDecimal(txtEndOfDay.Text);
                Button btn = (Button)sender;
                      
                switch (btn.Name)
                {
                    case "BtnDecrease_100":
                        CurrCounter = TBCount_100.Text == "" ? 0 : Convert.ToInt32(TBCount_100.Text);
                        // The value is subtracted only while the total is positive and the count
                        // is above zero. With a total of 30 and one $20, a press gives a total of
                        // 10 and a count of 0. A second press finds the count at 0 and changes
                        // nothing.
                        if ((TotalCashInHand > 0) && (CurrCounter > 0))
                            TotalCashInHand -= 100;
                        if (CurrCounter > 0)
                            --CurrCounter;
                        TBCount_100.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_50":
                        CurrCounter = TBCount_50.Text == "" ? 0 : Convert.ToInt32(TBCount_50.Text);
                        if ((TotalCashInHand > 0) && (CurrCounter > 0))
                            TotalCashInHand -= 50;
                        if (CurrCounter > 0)
                            --CurrCounter;
                        TBCount_50.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_20":
                        CurrCounter = TBCount_20.Text == "" ? 0 : Convert.ToInt32(TBCount_20.Text);
                        if ((TotalCashInHand > 0) && (CurrCounter > 0))
                            TotalCashInHand -= 20;
                        if (CurrCounter > 0)
                            --CurrCounter;
                        TBCount_20.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_10":
                        CurrCounter = TBCount_10.Text == "" ? 0 : Convert.ToInt32(TBCount_10.Text);
                        if ((TotalCashInHand > 0) && (CurrCounter > 0))
                            TotalCashInHand -= 10;
                        if (CurrCounter > 0)
                            --CurrCounter;
                        TBCount_10.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_5":
                        CurrCounter = TBCount_5.Text == "" ? 0 : Convert.ToInt32(TBCount_5.Text);
                        if ((TotalCashInHand > 0) && (CurrCounter > 0))
                            TotalCashInHand -= 5;
                        if (CurrCounter > 0)
                            --CurrCounter;
                        TBCount_5.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_1":
                        CurrCounter = TBCount_1.Text == "" ? 0 : Convert.ToInt32(TBCount_1.Text);
                        if ((TotalCashInHand > 0) && (CurrCounter > 0))
                            --TotalCashInHand;
                        if (CurrCounter > 0)
                            --CurrCounter;
                        TBCount_1.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Quarter":
                        CurrCounter = TBCount_Quarter.Text == "" ? 0 : Convert.ToInt32(TBCount_Quarter.Text);
                        if ((TotalCashInHand > 0) && (CurrCounter > 0))
                            TotalCashInHand -= .25m;
                        if (CurrCounter > 0)
                            --CurrCounter;
                        TBCount_Quarter.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Dime":
                        CurrCounter = TBCount_Dime.Text == "" ? 0 : Convert.ToInt32(TBCount_Dime.Text);
                        if ((TotalCashInHand > 0) && (CurrCounter > 0))
                            TotalCashInHand -= .10m;
                        if (CurrCounter > 0)
                            --CurrCounter;
                        TBCount_Dime.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Nickle":
                        CurrCounter = TBCount_Nickle.Text == "" ? 0 : Convert.ToInt32(TBCount_Nickle.Text);
                        if ((TotalCashInHand > 0) && (CurrCounter > 0))
                            TotalCashInHand -= .05m;
                        if (CurrCounter > 0)
                            --CurrCounter;
                        TBCount_Nickle.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Penny":
                        CurrCounter = TBCount_Penny.Text == "" ? 0 : Convert.ToInt32(TBCount_Penny.Text);
                        if ((TotalCashInHand > 0) && (CurrCounter > 0))
                            TotalCashInHand -= .01m;
                        if (CurrCounter > 0)
                            --CurrCounter;
                        TBCount_Penny.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                }
            }
            catch (Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }

        /// <summary>
        /// The "o" button switches a denomination between typing the count and using +/-, and keeps
        /// the total in step. When the count box is disabled (the start state), a click subtracts
        /// count × value from the total, resets the count to 0, disables +/- and lets the box be
        /// typed in. When the box is enabled, a click adds the typed count × value back, re-enables
        /// +/- and locks the box again.
        /// </summary>
        private void Counter_Enable(object sender, EventArgs e)
        {
            try
            {

                Button btn = (Button)sender;
                switch (btn.Name)
                {
                    case "btn_100":
                        // The enabled state of the count box decides the direction of the toggle,
                        // so it must only be changed here.
                        if (TBCount_100.Enabled == true)
                        {
                            BtnIncrease_100.Enabled = true;
                            BtnDecrease_100.Enabled = true;

                            BtnIncrease_100.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_100.BackColor = Color.LightCoral;

                            // Convert.ToInt32 throws on an empty or non-numeric count, and the
                            // catch shows the error as an alert. In that case the buttons have
                            // already been re-enabled but the total is unchanged and the box stays
                            // editable.
                            int Qty = Convert.ToInt32(TBCount_100.Text);
                            decimal CalCost = Convert.ToDecimal(txtEndOfDay.Text);
                            // Repeated addition gives Qty × 100. For example, a typed count of 3
                            // on a total of 20 gives 320.
                            for (int i = 0; i < Qty; i++)
                            {
                                CalCost += 100;
                            }
                            txtEndOfDay.Text = CalCost.ToString();
                            TBCount_100.Enabled = false;
                        }
                        else
                        {
                            // Takes this denomination out of the total before the count is
                            // re-entered. For example, a total of 320 with a count of 3 drops to
                            // 20 and the count becomes "0".
                            BtnIncrease_100.Enabled = false;
                            BtnDecrease_100.Enabled = false;

                            BtnIncrease_100.BackColor = Color.LightSkyBlue;
                            BtnDecrease_100.BackColor = Color.LightPink;

                            int Qty = Convert.ToInt32(TBCount_100.Text);
                            decimal CalCost = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Qty; i++)
                            {
                                CalCost -= 100;
                            }
                            txtEndOfDay.Text = CalCost.ToString();
                            // The count is reset to 0 so that the next click adds only the newly
                            // typed quantity.
                            TBCount_100.Text = "0";
                            TBCount_100.Enabled = true;
                        }
                        break;
                   case "btn_50":
                        if (TBCount_50.Enabled == true)
                        {
                            BtnIncrease_50.Enabled = true;
                            BtnDecrease_50.Enabled = true;

                            BtnIncrease_50.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_50.BackColor = Color.LightCoral;

                            int Qty = Convert.ToInt32(TBCount_50.Text);
                            decimal CalCost = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Qty; i++)
                            {
                                CalCost += 50;
                            }
                            txtEndOfDay.Text = CalCost.ToString();
                            TBCount_50.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_50.Enabled = false;
                            BtnDecrease_50.Enabled = false;

                            BtnIncrease_50.BackColor = Color.LightSkyBlue;
                            BtnDecrease_50.BackColor = Color.LightPink;

                            int Qty = Convert.ToInt32(TBCount_50.Text);
                            decimal CalCost = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Qty; i++)
                            {
                                CalCost -= 50;
                            }
                            txtEndOfDay.Text = CalCost.ToString();
                            TBCount_50.Text = "0";
                            TBCount_50.Enabled = true;
                        }
                        break;
                    case "btn_20":
                        if (TBCount_20.Enabled == true)
                        {
                            BtnIncrease_20.Enabled = true;
                            BtnDecrease_20.Enabled = true;

                            BtnIncrease_20.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_20.BackColor = Color.LightCoral;

                            int Qty = Convert.ToInt32(TBCount_20.Text);
                            decimal CalCost = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Qty; i++)
                            {
                                CalCost += 20;
                            }
                            txtEndOfDay.Text = CalCost.ToString();
                            TBCount_20.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_20.Enabled = false;
                            BtnDecrease_20.Enabled = false;

                            BtnIncrease_20.BackColor = Color.LightSkyBlue;
                            BtnDecrease_20.BackColor = Color.LightPink;

                            int Qty = Convert.ToInt32(TBCount_20.Text);
                            decimal CalCost = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Qty; i++)
                            {
                                CalCost -= 20;
                            }
                            txtEndOfDay.Text = CalCost.ToString();
                            TBCount_20.Text = "0";
                            TBCount_20.Enabled = true;
                        }
                        break;
                    case "btn_10":
                        if (TBCount_10.Enabled == true)
                        {
                            BtnIncrease_10.Enabled = true;
                            BtnDecrease_10.Enabled = true;

                            BtnIncrease_10.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_10.BackColor = Color.LightCoral;

                            int Qty = Convert.ToInt32(TBCount_10.Text);
                            decimal CalCost = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Qty; i++)
                            {
                                CalCost += 10;
                            }
                            txtEndOfDay.Text = CalCost.ToString();
                            TBCount_10.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_10.Enabled = false;
                            BtnDecrease_10.Enabled = false;

                            BtnIncrease_10.BackColor = Color.LightSkyBlue;
                            BtnDecrease_10.BackColor = Color.LightPink;

                            int Qty = Convert.ToInt32(TBCount_10.Text);
                            decimal CalCost = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Qty; i++)
                            {
                                CalCost -= 10;
                            }
                            txtEndOfDay.Text = CalCost.ToString();
                            TBCount_10.Text = "0";
                            TBCount_10.Enabled = true;
                        }
                        break;
                    case "btn_5":
                        if (TBCount_5.Enabled == true)
                        {
                            BtnIncrease_5.Enabled = true;
                            BtnDecrease_5.Enabled = true;

                            BtnIncrease_5.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_5.BackColor = Color.LightCoral;

                            int Qty = Convert.ToInt32(TBCount_5.Text);
                            decimal CalCost = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Qty; i++)
                            {
                                CalCost += 5;
                            }
                            txtEndOfDay.Text = CalCost.ToString();
                            TBCount_5.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_5.Enabled = false;
                            BtnDecrease_5.Enabled = false;

                            BtnIncrease_5.BackColor = Color.LightSkyBlue;
                            BtnDecrease_5.BackColor = Color.LightPink;

                            int Qty = Convert.ToInt32(TBCount_5.Text);
                            decimal CalCost = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Qty; i++)
                            {
                                CalCost -= 5;
                            }
                            txtEndOfDay.Text = CalCost.ToString();
                            TBCount_5.Text = "0";
                            TBCount_5.Enabled = true;
                        }
                        break;
                    case "btn_1":
                        if (TBCount_1.Enabled == true)
                        {
                            BtnIncrease_1.Enabled = true;
                            BtnDecrease_1.Enabled = true;

                            BtnIncrease_1.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_1.BackColor = Color.LightCoral;

                            int Qty = Convert.ToInt32(TBCount_1.Text);
                            decimal CalCost = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Qty; i++)
                            {
                                CalCost += 1;
                            }
                            txtEndOfDay.Text = CalCost.ToString();
                            TBCount_1.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_1.Enabled = false;
                            BtnDecrease_1.Enabled = false;

                            BtnIncrease_1.BackColor = Color.LightSkyBlue;
                            BtnDecrease_1.BackColor = Color.LightPink;

                            int Qty = Convert.ToInt32(TBCount_1.Text);
                            decimal CalCost = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Qty; i++)
                            {
                                CalCost -= 1;
                            }
                            txtEndOfDay.Text = CalCost.ToString();
                            TBCount_1.Text = "0";
                            TBCount_1.Enabled = true;
                        }
                        break;
                    case "btn_Quarter":
                        if (TBCount_Quarter.Enabled == true)
                        {
                            BtnIncrease_Quarter.Enabled = true;
                            BtnDecrease_Quarter.Enabled = true;

                            BtnIncrease_Quarter.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_Quarter.BackColor = Color.LightCoral;

                            int Qty = Convert.ToInt32(TBCount_Quarter.Text);
                            decimal CalCost = Convert.ToDecimal(txtEndOfDay.Text);
                            // Converting the double literal .25 to decimal gives exactly 0.25, so
                            // the repeated additions stay exact. For example, 7 quarters on a
                            // total of 0 give 1.75.
                            decimal EQty = Convert.ToDecimal(.25);
                            for (int i = 0; i < Qty; i++)
                            {
                                CalCost += EQty;
                            }
                            txtEndOfDay.Text = CalCost.ToString();
                            TBCount_Quarter.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Quarter.Enabled = false;
                            BtnDecrease_Quarter.Enabled = false;

                            BtnIncrease_Quarter.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Quarter.BackColor = Color.LightPink;

                            int Qty = Convert.ToInt32(TBCount_Quarter.Text);
                            decimal CalCost = Convert.ToDecimal(txtEndOfDay.Text);
                            decimal EQty = Convert.ToDecimal(.25);
                            for (int i = 0; i < Qty; i++)
                            {
                                CalCost -= EQty;
                            }
                            txtEndOfDay.Text = CalCost.ToString();
                            TBCount_Quarter.Text = "0";
                            TBCount_Quarter.Enabled = true;
                        }
                        break;
                    case "btn_Dime":
                        if (TBCount_Dime.Enabled == true)
                        {
                            BtnIncrease_Dime.Enabled = true;
                            BtnDecrease_Dime.Enabled = true;

                            BtnIncrease_Dime.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_Dime.BackColor = Color.LightCoral;

                            int Qty = Convert.ToInt32(TBCount_Dime.Text);
                            decimal CalCost = Convert.ToDecimal(txtEndOfDay.Text);
                            decimal EQty = Convert.ToDecimal(.10);
                            for (int i = 0; i < Qty; i++)
                            {
                                CalCost += EQty;
                            }
                            txtEndOfDay.Text = CalCost.ToString();
                            TBCount_Dime.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Dime.Enabled = false;
                            BtnDecrease_Dime.Enabled = false;

                            BtnIncrease_Dime.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Dime.BackColor = Color.LightPink;

                            int Qty = Convert.ToInt32(TBCount_Dime.Text);
                            decimal CalCost = Convert.ToDecimal(txtEndOfDay.Text);
                            decimal EQty = Convert.ToDecimal(.10);
                            for (int i = 0; i < Qty; i++)
                            {
                                CalCost -= EQty;
                            }
                            txtEndOfDay.Text = CalCost.ToString();
                            TBCount_Dime.Text = "0";
                            TBCount_Dime.Enabled = true;
                        }
                        break;
                    case "btn_Nickle":
                        if (TBCount_Nickle.Enabled == true)
                        {
                            BtnIncrease_Nickle.Enabled = true;
                            BtnDecrease_Nickle.Enabled = true;

                            BtnIncrease_Nickle.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_Nickle.BackColor = Color.LightCoral;

                            int Qty = Convert.ToInt32(TBCount_Nickle.Text);
                            decimal CalCost = Convert.ToDecimal(txtEndOfDay.Text);
                            decimal EQty = Convert.ToDecimal(.05);
                            for (int i = 0; i < Qty; i++)
                            {
                                CalCost += EQty;
                            }
                            txtEndOfDay.Text = CalCost.ToString();
                            TBCount_Nickle.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Nickle.Enabled = false;
                            BtnDecrease_Nickle.Enabled = false;

                            BtnIncrease_Nickle.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Nickle.BackColor = Color.LightPink;

                            int Qty = Convert.ToInt32(TBCount_Nickle.Text);
                            decimal CalCost = Convert.ToDecimal(txtEndOfDay.Text);
                            decimal EQty = Convert.ToDecimal(.05);
                            for (int i = 0; i < Qty; i++)
                            {
                                CalCost -= EQty;
                            }
                            txtEndOfDay.Text = CalCost.ToString();
                            TBCount_Nickle.Text = "0";
                            TBCount_Nickle.Enabled = true;
                        }
                        break;
                    case "btn_Penny":
                        if (TBCount_Penny.Enabled == true)
                        {
                            BtnIncrease_Penny.Enabled = true;
                            BtnDecrease_Penny.Enabled = true;

                            BtnIncrease_Penny.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_Penny.BackColor = Color.LightCoral;

                            int Qty = Convert.ToInt32(TBCount_Penny.Text);
                            decimal CalCost = Convert.ToDecimal(txtEndOfDay.Text);
                            decimal EQty = Convert.ToDecimal(.01);
                            for (int i = 0; i < Qty; i++)
                            {
                                CalCost += EQty;
                            }
                            txtEndOfDay.Text = CalCost.ToString();
                            TBCount_Penny.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Penny.Enabled = false;
                            BtnDecrease_Penny.Enabled = false;

                            BtnIncrease_Penny.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Penny.BackColor = Color.LightPink;

                            int Qty = Convert.ToInt32(TBCount_Penny.Text);
                            decimal CalCost = Convert.ToDecimal(txtEndOfDay.Text);
                            decimal EQty = Convert.ToDecimal(.01);
                            for (int i = 0; i < Qty; i++)
                            {
                                CalCost -= EQty;
                            }
                            txtEndOfDay.Text = CalCost.ToString();
                            TBCount_Penny.Text = "0";
                            TBCount_Penny.Enabled = true;
                        }
                        break;
                }
            }
            catch (Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }

        /// <summary>
        /// Fills the two report data sources, renders every page to EMF page files, and prints them
        /// on the default printer. The report viewer stays hidden; it only supplies the LocalReport
        /// used here.
        /// </summary>
        private void PrintSODReceipt()
        {
            reportViewer1.ProcessingMode = ProcessingMode.Local;

            // This is a relative path, so it is resolved against the process's working directory
            // at run time.
            reportViewer1.LocalReport.ReportPath = @"RDLCReports\RegisterReceipt.rdlc";

            reportViewer1.LocalReport.EnableExternalImages = true;

            //Company Details Bind...
            RegisterReceiptDataSet dsComRigister = GetComData();
            //Sod Details Bind...
            RegisterReceiptDataSet dsRigister = GetSODDetails();

            // "DataSet1" and "DataSet2" must match the dataset names inside RegisterReceipt.rdlc.
            // The table indexes 3 and 2 pick the CompanyDetails and DTREGISTER tables by their
            // position in the typed dataset.
            ReportDataSource reportDataSource = new ReportDataSource("DataSet1", dsComRigister.Tables[3]);
            ReportDataSource reportDataSource1 = new ReportDataSource("DataSet2", dsRigister.Tables[2]);


            // Clearing first keeps sources from an earlier print from piling up, since the data
            // sources are added by name.
            reportViewer1.LocalReport.DataSources.Clear();
            reportViewer1.LocalReport.DataSources.Clear();

            reportViewer1.LocalReport.DataSources.Add(reportDataSource);
            reportViewer1.LocalReport.DataSources.Add(reportDataSource1);

            // Rendering fills streams. pageIndex is then reset so that PrintPage starts at the
            // first page.
            Export(reportViewer1.LocalReport);
            pageIndex = 0;

            Print();
        }

        /// <summary>
        /// Builds the company header row from three chained lookups: the Company row with a fixed
        /// ID, then its registered Address, then that address's Contact. If any lookup finds
        /// nothing, the CompanyDetails table is returned with no rows.
        /// </summary>
        private RegisterReceiptDataSet GetComData()
        {
            using (RegisterReceiptDataSet dsComRigister = new RegisterReceiptDataSet())
            {
                DataTable dtCompanyDetails = dsComRigister.Tables["CompanyDetails"];

                string ComQry = "SELECT * FROM Company WHERE ID LIKE '" + 28 + "'";
                DataTable dtComdetails = SQLCEHelper.GetDTRecord(ComQry);
                if (dtComdetails.Rows.Count > 0)
                {
                    string ComAddQry = "SELECT * FROM Address WHERE ID LIKE '" + dtComdetails.Rows[0]["RegisteredAddress"].ToString() + "'";
                    DataTable dtComAddress = SQLCEHelper.GetDTRecord(ComAddQry);
                    if (dtComAddress.Rows.Count > 0)
                    {
                        string ContQry = "SELECT * FROM Contact WHERE ID LIKE '" + dtComAddress.Rows[0]["ContactID"].ToString() + "'";
                        DataTable dtComContact = SQLCEHelper.GetDTRecord(ContQry);
                        if (dtComContact.Rows.Count > 0)
                        {
                            // StartupPath is joined to the stored image value by plain string
                            // concatenation, so the stored value must begin with a path separator
                            // to form a usable file path. External images are turned on in
                            // PrintSODReceipt so the report can load it.
                            string Image = System.Windows.Forms.Application.StartupPath + dtComdetails.Rows[0]["Image"].ToString();
                            // The values are added by position, so their order must match the
                            // column order of the CompanyDetails table.
                            dtCompanyDetails.Rows.Add(Image, dtComdetails.Rows[0]["CompanyName"].ToString(), dtComAddress.Rows[0]["Address1"].ToString(), dtComAddress.Rows[0]["Address2"].ToString(), dtComAddress.Rows[0]["City"].ToString(), dtComAddress.Rows[0]["State"].ToString(), dtComContact.Rows[0]["MobileNo1"].ToString(), dtComAddress.Rows[0]["Country"].ToString(), dtComAddress.Rows[0]["ZipCode"].ToString(), dtComdetails.Rows[0]["TINNo"].ToString());
                        }
                    }
                }
                return dsComRigister;
            }
        }

        /// <summary>
        /// Builds one receipt row from the newest StartOfDay row for today. Each denomination
        /// appears as its count and as count × face value formatted with two decimals. If there is
        /// no row for today, DTREGISTER is returned with no rows.
        /// </summary>
        private RegisterReceiptDataSet GetSODDetails()
        {
            using (RegisterReceiptDataSet dsRigister = new RegisterReceiptDataSet())
            {
                DataTable dtRigister = dsRigister.Tables["DTREGISTER"];

                // The date is matched with the same MM/dd/yyyy format that InsertStartOfDayData
                // writes, and ordering by ID descending puts the latest count for the day first.
                string SODQry = "SELECT * FROM StartOfDay WHERE Date LIKE '" + System.DateTime.Now.ToString("MM/dd/yyyy") + "' Order By ID DESC";
                DataTable dtSOD = SQLCEHelper.GetDTRecord(SODQry);
                if (dtSOD.Rows.Count > 0)
                {
                    string ID = dtSOD.Rows[0]["Hundred"].ToString();
                    // The count is multiplied by the face value. For example, a count of 3 gives
                    // "300.00", and a quarter count of 7 below gives "1.75".
                    string IDC = (Convert.ToDecimal(dtSOD.Rows[0]["Hundred"].ToString()) * Convert.ToDecimal(100)).ToString("0.00");

                    string FI = dtSOD.Rows[0]["Fifty"].ToString();
                    string FIC = (Convert.ToDecimal(dtSOD.Rows[0]["Fifty"].ToString()) * Convert.ToDecimal(50)).ToString("0.00");

                    string T = dtSOD.Rows[0]["Twenty"].ToString();
                    string TC = (Convert.ToDecimal(dtSOD.Rows[0]["Twenty"].ToString()) * Convert.ToDecimal(20)).ToString("0.00");

                    string Te = dtSOD.Rows[0]["Ten"].ToString();
                    string TeC = (Convert.ToDecimal(dtSOD.Rows[0]["Ten"].ToString()) * Convert.ToDecimal(10)).ToString("0.00");

                    string Fv = dtSOD.Rows[0]["Five"].ToString();
                    string FvC = (Convert.ToDecimal(dtSOD.Rows[0]["Five"].ToString()) * Convert.ToDecimal(5)).ToString("0.00");

                    string O = dtSOD.Rows[0]["One"].ToString();
                    string OC = (Convert.ToDecimal(dtSOD.Rows[0]["One"].ToString()) * Convert.ToDecimal(1)).ToString("0.00");

                    string H = dtSOD.Rows[0]["Half"].ToString();
                    string HC = (Convert.ToDecimal(dtSOD.Rows[0]["Half"].ToString()) * Convert.ToDecimal(.5)).ToString("0.00");

                    string Q = dtSOD.Rows[0]["Quater"].ToString();
                    string QC = (Convert.ToDecimal(dtSOD.Rows[0]["Quater"].ToString()) * Convert.ToDecimal(.25)).ToString("0.00");

                    string DI = dtSOD.Rows[0]["Dime"].ToString();
                    string DIC = (Convert.ToDecimal(dtSOD.Rows[0]["Dime"].ToString()) * Convert.ToDecimal(.1)).ToString("0.00");

                    string NI = dtSOD.Rows[0]["Nickel"].ToString();
                    string NIC = (Convert.ToDecimal(dtSOD.Rows[0]["Nickel"].ToString()) * Convert.ToDecimal(.05)).ToString("0.00");

                    string P = dtSOD.Rows[0]["Penny"].ToString();
                    string PC = (Convert.ToDecimal(dtSOD.Rows[0]["Penny"].ToString()) * Convert.ToDecimal(.01)).ToString("0.00");

                    // Amount and Total both come from the saved Total, which is the counted total
                    // text as it stood when the row was inserted.
                    string Amount = dtSOD.Rows[0]["Total"].ToString();
                    string Total = dtSOD.Rows[0]["Total"].ToString();

                    // EmpID must parse as an int, or the exception goes back up to
                    // btnStartOfDay_Click.
                    string CashierName = AlnorexGlobleMth.GetCashierName(Convert.ToInt32(dtSOD.Rows[0]["EmpID"].ToString()));

                    // The values are added by position, so their order must match the DTREGISTER
                    // columns. The receipt type is always "StartOfDay" and its date is today's
                    // date.
                    dtRigister.Rows.Add(System.DateTime.Now.ToString("MM/dd/yyyy"), "StartOfDay", CashierName, ID, IDC, FI, FIC, T, TC, Te, TeC, Fv, FvC, O, OC, H, HC, Q, QC, DI, DIC, NI, NIC, P, PC, Amount, Total);
                }
                return dsRigister;
            } 
        }

        /// <summary>
        /// Renders every page of the report as an EMF image into a separate stream and leaves each
        /// stream rewound, ready to be read.
        /// </summary>
        private void Export(LocalReport report)
        {
            // Renders to EMF on a 3.5 inch wide, 11 inch tall page with all margins set to zero.
            string deviceInfo = "<DeviceInfo>  <OutputFormat>EMF</OutputFormat>  <PageWidth>3.5in</PageWidth>  <PageHeight>11in</PageHeight>  <MarginTop>0in</MarginTop>  <MarginLeft>0in</MarginLeft>  <MarginRight>0in</MarginRight>  <MarginBottom>0in</MarginBottom></DeviceInfo>";
            streams = new List<Stream>();
            Warning[] warnings;
            // The renderer calls CreateStream once for each page it produces, which fills streams
            // in page order.
            report.Render("Image", deviceInfo, CreateStream, out warnings);

            // Each stream is left at its end after writing, so it has to be rewound before the
            // Metafile constructor can read the page back.
            foreach (Stream stream in streams)
            {
                stream.Position = 0;
            }
        } 

        private Stream CreateStream(string name, string fileNameExtension, Encoding encoding, string mimeType, bool willSeek)
        {
            // Each page is written to a file under Files, named from the page name plus a new
            // GUID, so each page gets its own file. The Files folder must already exist,
            // relative to the working directory.
            Stream stream = new FileStream("Files\\" + name + Guid.NewGuid().ToString("N") + "." + fileNameExtension, FileMode.Create);
            streams.Add(stream);
            return stream;
        }

        /// <summary>
        /// Index of the next page PrintPage will draw. It must be reset to 0 before each print job.
        /// </summary>
        private int pageIndex = 0;
        /// <summary>
        /// Draws one stored page scaled to the full page bounds and asks for another page while any
        /// remain. With two streams, the first call draws page 0 and sets HasMorePages to true; the
        /// second draws page 1 and sets it to false.
        /// </summary>
        private void PrintPage(object sender, PrintPageEventArgs ev)
        {
            using (Metafile pageImage = new Metafile(streams[pageIndex]))
                ev.Graphics.DrawImage(pageImage, ev.PageBounds);
            pageIndex++;
            ev.HasMorePages = (pageIndex < streams.Count);
        }

        /// <summary>
        /// Sends the rendered pages to the default printer and closes the page streams afterwards.
        /// Closing the streams does not delete their files under Files.
        /// </summary>
        private void Print()
        {
            // If nothing was rendered, there is nothing to print, so no print job is started.
            if (streams == null || streams.Count == 0)
                return;

            PrintDocument printDoc = new PrintDocument();

            printDoc.PrintPage += new PrintPageEventHandler(PrintPage);

            // With the default print controller, this call raises PrintPage once per page before
            // it returns, so the streams are no longer needed when they are closed below.
            printDoc.Print();
            foreach (Stream s in streams)
                s.Close();
        }

        /// <summary>
        /// On load, the form opens the cash drawer and then asks for the reserve amount right away
        /// through a modal ReserveAmtCount dialog. Its update event writes the result into
        /// txtReserveAmt, which InsertStartOfDayData later stores as ReserveAmtIn.
        /// </summary>
        private void StartOfDay_Load(object sender, EventArgs e)
        {
            AlnorexGlobleMth.OpenCashDrawer();
            reportViewer1.RefreshReport();

            ReserveAmtCount ObjReserveAmtCout = new ReserveAmtCount();
            ObjReserveAmtCout.UpdateEventHandler += new ReserveAmtCount.updatedelegate(RefreshReserveAmt);
            ObjReserveAmtCout.ShowDialog();
        }

        /// <summary>
        /// Opens a drawer through OpenCashDrawer_TSP1. Any exception is caught and nothing is shown
        /// to the user.
        /// </summary>
        private void button1_Click(object sender, EventArgs e)
        {
            try
            {
                AlnorexGlobleMth.OpenCashDrawer_TSP1();
            }
            catch (Exception ex)
            {
            }
        }

        /// <summary>
        /// Opens a drawer through OpenCashDrawer_TSP2. Any exception is caught and nothing is shown
        /// to the user.
        /// </summary>
        private void button2_Click(object sender, EventArgs e)
        {
            try
            {
                AlnorexGlobleMth.OpenCashDrawer_TSP2();
            }
            catch (Exception ex)
            {
            }
        }

        /// <summary>
        /// Wired to the hidden button3 in InitializeComponent. It reopens the reserve-amount dialog
        /// and refreshes txtReserveAmt through the same event as on load.
        /// </summary>
        private void btnAddReserveValue_Click(object sender, EventArgs e)
        {
            ReserveAmtCount ObjReserveAmtCout = new ReserveAmtCount();
            ObjReserveAmtCout.UpdateEventHandler += new ReserveAmtCount.updatedelegate(RefreshReserveAmt);
            ObjReserveAmtCout.ShowDialog();
        }

        /// <summary>
        /// Reads the value from SessionVariables.ReserveAmtValue rather than from the event
        /// arguments, so the dialog must set that session value before it raises the event.
        /// </summary>
        void RefreshReserveAmt(object sender, ReserveAmtCount.UpdateEventArgs Args)
        {
            txtReserveAmt.Text = SessionVariables.ReserveAmtValue.ToString();
        }

        /// <summary>
        /// Wired to the visible "Get" button named btnAddReserveValue, next to the safe amount box.
        /// It opens the safe-amount dialog modally.
        /// </summary>
        private void btnAddSafeValue_Click(object sender, EventArgs e)
        {
            SafeAmtCount ObjSafeAmtCout = new SafeAmtCount();
            ObjSafeAmtCout.UpdateEventHandler += new SafeAmtCount.updatedelegate(RefreshSafeAmt);
            ObjSafeAmtCout.ShowDialog();
        }

        /// <summary>
        /// As with the reserve amount, the box is filled from SessionVariables.SafeAmtValue, which
        /// the dialog must set before it raises the update event.
        /// </summary>
        void RefreshSafeAmt(object sender, SafeAmtCount.UpdateEventArgs Args)
        {
            TBSafeAmt.Text = SessionVariables.SafeAmtValue.ToString();
        }

        
    }
}
