/*
 * Runs the end-of-day cash close. The cashier counts bills and coins per denomination, the running
 * total sits in txtEndOfDay, and typing a safe deposit works out what stays in the register.
 * Confirming closes today's open StartOfDay record, writes EndOfDay and ShiftCashDetails rows,
 * closes the open shift, credits the deposit to the safe, clocks out logged-in employees and runs
 * the sync tasks. The counter handlers reload totals and counts from the text boxes on every
 * click, so the boxes hold the real state. Loading opens the reserve count dialog, and a report
 * path renders a receipt into page streams and prints them.
 */
using System; 
using System.Collections.Generic; 
using System.Data; 
using System.Drawing; 
using System.IO; 
using System.Text; 
using System.Windows.Forms;
using Microsoft.Reporting.WinForms;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using ObdeRo.App_Code;

namespace ObdeRo
{
    public partial class EndOfDay : Form
    {
        #region DECLARATION
        /// <summary>
        /// Front page instance created together with this form; InsertStartOfDayData shows it after
        /// a successful close-out, just before this form closes itself.
        /// </summary>
        ObdeRoFrontPage ObjObdeRoFront = new ObdeRoFrontPage();
        /// <summary>
        /// Scratch copy of the running total. Each plus or minus click reloads it from txtEndOfDay
        /// before changing it, so an edit made directly to the box is never lost between clicks.
        /// </summary>
        public decimal TotalCashInHand = 0;
        /// <summary>
        /// Scratch count for the denomination row being clicked. It is reloaded from that row's
        /// count box each time, so no value carries over from one row to another.
        /// </summary>
        public int CurrCounter = 0;

        /// <summary>
        /// Page streams filled by Export, one per rendered page, and read in order by PrintPage;
        /// stays null until the first export.
        /// </summary>
        private IList<Stream> streams = null;
        /// <summary>
        /// Index of the next stream PrintPage draws; PrintSODReceipt resets it to zero before every
        /// print run so pages start from the first one.
        /// </summary>
        private int pageIndex = 0;
        #endregion
        #region FORM EVENTS
        /// <summary>
        /// Only builds the controls; reading the cash register and asking for the reserve amount
        /// happen in EndOfDay_Load, when the form is about to be shown.
        /// </summary>
        public EndOfDay()
        {
            InitializeComponent(); 
        }
        /// <summary>
        /// Confirm handler. It parses the four amount boxes, treating a box that holds only a line
        /// break as zero, and goes on only when both the register and deposit amounts are above
        /// zero. Example: a counted total of 845 with a deposit of 800 leaves a register of 45, so
        /// the close-out runs. A deposit of 845 leaves a register of 0, and the alert appears
        /// instead.
        /// </summary>
        private void btnStartOfDay_Click(object sender, EventArgs e)
        {
            try
            {
                // ExpectedEOD and EndOfDay are parsed like the other two, but only Register and
                // Deposit take part in the check that follows.
                decimal ExpectedEOD = (TBExpected.Text != "\r\n" && TBExpected.Text != null) ? Convert.ToDecimal(TBExpected.Text.Trim()) : Convert.ToDecimal(0);
                decimal EndOfDay = (txtEndOfDay.Text != "\r\n" && txtEndOfDay.Text != null) ? Convert.ToDecimal(txtEndOfDay.Text.Trim()) : Convert.ToDecimal(0);
                decimal Register = (TBRegister.Text != "\r\n" && TBRegister.Text != null) ? Convert.ToDecimal(TBRegister.Text.Trim()) : Convert.ToDecimal(0);
                decimal Deposit = (TBDeposit.Text != "\r\n" && TBDeposit.Text != null) ? Convert.ToDecimal(TBDeposit.Text.Trim()) : Convert.ToDecimal(0);

                // Both must be strictly positive. Register is the total minus the deposit, so this
                // also rejects a deposit equal to the whole counted total.
                if ((Register > 0) && (Deposit > 0))
                {
                    // Does every table write. On success it also shows the front page and closes
                    // this form, and it reports failures through its own alerts because it returns
                    // nothing.
                    InsertStartOfDayData();

                    //Print Receipt Of End Of Day
                    EODReceipt Ojb = new EODReceipt();
                    // The receipt dialog opens modally whenever the amount check passed, since the
                    // outcome of the close-out is not passed back to this handler.
                    Ojb.ShowDialog();
                }
                else
                {
                    // Shown when either amount is zero or negative; no table is touched on this
                    // path.
                    AlnorexGlobleMth.ShowAlertBox("Error", "Register Or Deposit Amount Should not Be Zero Or Negative.");
                }
            }
            catch (Exception ex)
            {
              
            }
        }
        /// <summary>
        /// Puts the running total and all ten count boxes back to 0. It does not change the Enabled
        /// state of the count boxes or the plus and minus buttons, so a row in typed-entry mode
        /// stays in that mode.
        /// </summary>
        private void ClearCounter()
        {
            try
            {
                //Ending Close Day Counter Amt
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
        /// Closes out the day as a chain of dependent writes. Each step runs only when the one
        /// before reports at least one affected row, and a failed step shows an alert naming it.
        /// The order matters: the EndOfDay row stores the StartOfDay ID, and the shift row stores
        /// the new ShiftCashDetails ID. The sync calls at the end run whether or not an open
        /// StartOfDay row was found, but any exception skips them and shows its message instead.
        /// </summary>
        private void InsertStartOfDayData()
        {
            try
            {
                //END OF DAY 
                int CurentLoggingEmp = SessionVariables.EmpID.ToString() == "" ? 0 : Convert.ToInt32(SessionVariables.EmpID.ToString());
                // An empty count box counts as zero. Any other text must parse as a number, or the
                // catch at the end stops the whole close-out before anything is written.
                decimal Cash100Count = TBCount_100.Text == "" ? 0 : Convert.ToDecimal(TBCount_100.Text);
                decimal Cash50Count = TBCount_50.Text == "" ? 0 : Convert.ToDecimal(TBCount_50.Text);
                decimal Cash20Count = TBCount_20.Text == "" ? 0 : Convert.ToDecimal(TBCount_20.Text);
                decimal Cash10Count = TBCount_10.Text == "" ? 0 : Convert.ToDecimal(TBCount_10.Text);
                decimal Cash5Count = TBCount_5.Text == "" ? 0 : Convert.ToDecimal(TBCount_5.Text);
                decimal Cash1Count = TBCount_1.Text == "" ? 0 : Convert.ToDecimal(TBCount_1.Text);
                // The form has no half-dollar row, so the Half column is always written as zero.
                decimal CurrCashHalfCount = Convert.ToDecimal(0);
                decimal CashQuarterCount = TBCount_Quarter.Text == "" ? 0 : Convert.ToDecimal(TBCount_Quarter.Text);
                decimal CashDimeCount = TBCount_Dime.Text == "" ? 0 : Convert.ToDecimal(TBCount_Dime.Text);
                decimal CashNickleCount = TBCount_Nickle.Text == "" ? 0 : Convert.ToDecimal(TBCount_Nickle.Text);
                decimal CashPennyCount = TBCount_Penny.Text == "" ? 0 : Convert.ToDecimal(TBCount_Penny.Text);
                
                // Today's date in MM/dd/yyyy form is compared with the Date column as text, so
                // rows must be stored in that same format. Ordering by ID descending puts the
                // newest record whose EODStatus is not '1' first.
                string strStartOfdayDTTable = "SELECT * FROM StartOfDay WHERE Date LIKE '" + DateTime.Now.ToString("MM/dd/yyyy") + "' AND EODStatus <> '1' Order By ID DESC";
                DataTable dtStartOfDay = SQLCEHelper.GetDTRecord(strStartOfdayDTTable);
                if (dtStartOfDay.Rows.Count > 0)
               {

                    // Only the first row, the highest ID, is closed; older open rows for the same
                    // day stay as they are.
                    string ID = dtStartOfDay.Rows[0]["ID"].ToString();
                    // Once this record is marked '1', it no longer matches the query above, so a
                    // later run will not pick it up again.
                    string strUpdateStartOfDayStatus = "UPDATE StartOfDay SET EODStatus='1' WHERE ID='" + ID + "'";
                    int ReturnValueStartOfDayStatus = SQLCEHelper.UpdateRecord(strUpdateStartOfDayStatus);
                    if (ReturnValueStartOfDayStatus > 0)
                    {
                        //Insert Into End Of Day
                        string strInsert = "INSERT INTO EndOfDay (Date,DateTime,EmpID,Hundred,Fifty,Twenty,Ten,Five,One,Half,Quater,Dime,Nickel,Penny,Total,Deposit,Register,SODID) VALUES ('" + DateTime.Now.ToString("MM/dd/yyyy") + "','" + DateTime.Now.ToString("dddd, dd MMMM yyyy HH:mm:ss") + "','" + CurentLoggingEmp + "','" + Cash100Count + "','" + Cash50Count + "','" + Cash20Count + "','" + Cash10Count + "','" + Cash5Count + "','" + Cash1Count + "','" + CurrCashHalfCount + "','" + CashQuarterCount + "','" + CashDimeCount + "','" + CashNickleCount + "','" + CashPennyCount + "','" + txtEndOfDay.Text.Replace("'", "''") + "','" + TBDeposit.Text.Replace("'", "''") + "','" + TBRegister.Text.Replace("'", "''") + "','" + ID + "')";
                        // Date is stored as MM/dd/yyyy and DateTime as a long weekday-day-month
                        // string with time. The start-of-day ID goes into SODID to link the two
                        // records, and single quotes in the three amount boxes are doubled before
                        // joining the SQL text.
                        int ReturnValue = SQLCEHelper.InsertRecord(strInsert);
                        if (ReturnValue > 0)
                        {
                            //Insert Close Cash Details
                            int CloseCashDetailID = 0;
                            // Writes the same counts again as a cash-detail row of type 'Close',
                            // so that the shift register can refer to them by ID.
                            string strInsertCashDetails = "INSERT INTO ShiftCashDetails (Type,Hundred,Fifty,Twenty,Ten,Five,One,Half,Quater,Dime,Nickel,Penny,Total) VALUES ('Close','" + Cash100Count + "','" + Cash50Count + "','" + Cash20Count + "','" + Cash10Count + "','" + Cash5Count + "','" + Cash1Count + "','" + CurrCashHalfCount + "','" + CashQuarterCount + "','" + CashDimeCount + "','" + CashNickleCount + "','" + CashPennyCount + "','" + txtEndOfDay.Text.Replace("'", "''") + "')";
                            int ReturnValueCashDetails = SQLCEHelper.InsertRecord(strInsertCashDetails);
                            if (ReturnValueCashDetails > 0)
                            {
                                // The ID of the new row is taken as the highest ID in
                                // ShiftCashDetails. This relies on no other insert into that table
                                // landing between the insert and this read.
                                string strGetShiftCashDetail = "SELECT * FROM ShiftCashDetails Order By ID DESC";
                                DataTable dtCashDetails = SQLCEHelper.GetDTRecord(strGetShiftCashDetail);
                                if (dtCashDetails.Rows.Count > 0)
                                {
                                    // If the read returns no rows, the ID stays 0 and is written
                                    // as 0 into the shift row.
                                    CloseCashDetailID = Convert.ToInt32(dtCashDetails.Rows[0]["ID"].ToString());
                                }

                                //Get Lattest Shift Register
                                string ShiftID = "";
                                // Uses the same text date match as the StartOfDay query and picks
                                // the newest shift not yet closed today. When no such shift
                                // exists, nothing more is written and no alert is shown.
                                string strShiftRegister = "SELECT * FROM ShiftRegister WHERE Date='" + DateTime.Now.ToString("MM/dd/yyyy") + "' AND CloseStatus <> '1' Order By ID DESC";
                                DataTable dtShiftRegister = SQLCEHelper.GetDTRecord(strShiftRegister);
                                if (dtShiftRegister.Rows.Count > 0)
                                {
                                    // ShiftID is used again below: as text to find clock-ins in
                                    // this shift, and as a number to reach the shift before it.
                                    ShiftID = dtShiftRegister.Rows[0]["ID"].ToString();

                                    //Update Shift Register With Shift Close
                                    string strUpdateShift = "UPDATE ShiftRegister SET ClosingTime='" + DateTime.Now.ToString("HH:mm:ss") + "', CloseBy='" + CurentLoggingEmp + "', Closing='" + TBRegister.Text.Trim() + "', CloseCashDetailID='" + CloseCashDetailID + "',AmtInRegister='" + TBRegister.Text.Trim() + "',AmtToDeposite='" + TBDeposit.Text.Trim() + "',CloseStatus='" + true + "' WHERE ID='" + ShiftID + "'";
                                    // Closing and AmtInRegister both receive the register amount.
                                    // Joining the bool true into the string writes the text 'True'
                                    // into CloseStatus.
                                    int ReturnValueUpdate = SQLCEHelper.UpdateRecord(strUpdateShift);
                                    if (ReturnValueUpdate > 0)
                                    {
                                        //Credited Amt To Safe Account And Update Current Amt Value
                                        decimal CurrSafeVal = SafeRegister.GetCurrSafeAmt();//Get Current Safe Value
                                        // The deposit is parsed again from the box. The key filter
                                        // lets only digits in, so it is always a whole amount.
                                        decimal AmtAddToSafe = Convert.ToDecimal(TBDeposit.Text.Trim());
                                        // Example: a safe holding 500.00 and a deposit of 320 give
                                        // an UpdateSafeVal of 820.00. The global safe value
                                        // changes only if the safe record update reports a changed
                                        // row.
                                        decimal UpdateSafeVal = CurrSafeVal + AmtAddToSafe;

                                        //Update Safe Value
                                        if (SafeRegister.Safe_AmtUpdation(AmtAddToSafe, UpdateSafeVal) > 0)
                                        {
                                            //Update Global Safe Value
                                            SafeRegister.Safe_CurrAmtUpdation(UpdateSafeVal);
                                        }

                                        //Logout All LoggingEmployee
                                        DataTable dtLogging = LoggedEmp.TempEmpDT;
                                        // Each employee still listed in the in-memory logged-in
                                        // table gets clocked out. A row is removed only after its
                                        // register update succeeds, so an employee whose update
                                        // fails stays listed.
                                        if (dtLogging.Rows.Count > 0)
                                        {
                                            // Walking from the last row down keeps the lower
                                            // indexes valid if DeletDTTable removes rows from this
                                            // same table during the loop.
                                            for (int j = dtLogging.Rows.Count - 1; j >= 0; j--)
                                            {
                                                // First looks for an open, non-overtime clock-in in
                                                // the shift being closed. The bool false is joined
                                                // in as the text 'False', and the newest match is
                                                // taken.
                                                string strGetEmpRegister = "SELECT * FROM EmployeeRegister WHERE ClockOutStatus='0' AND EmpID='" + dtLogging.Rows[j]["ID"].ToString() + "' AND ShiftID='" + ShiftID + "' AND OT='" + false + "' Order By ID DESC ";
                                                DataTable dtGetEmpRegister = SQLCEHelper.GetDTRecord(strGetEmpRegister);
                                                if (dtGetEmpRegister.Rows.Count > 0)
                                                { 
                                                    //Update EmpRegister 
                                                    string strUpdateEmployeeRegister = "UPDATE [EmployeeRegister]  SET ClockOutTime='" + DateTime.Now.ToString("HH:mm:ss") + "', ClockOutStatus='" + true + "' WHERE ID='" + dtGetEmpRegister.Rows[0]["ID"].ToString() + "'";
                                                    // Only that newest matching clock-in gets the
                                                    // clock-out time and status.
                                                    int ReturnEmpRegister = SQLCEHelper.UpdateRecord(strUpdateEmployeeRegister);
                                                    if (ReturnEmpRegister > 0)
                                                        LoggedEmp.DeletDTTable(dtLogging.Rows[j]["ID"].ToString());//DELETE FROM DTLOGGIN EMPLOYEE USING ID
                                                }
                                                else
                                                {
                                                    //Check TimeRegister For Clock-In With Open-Day
                                                    int PreShiftID = Convert.ToInt32(ShiftID) - 1;
                                                    // Fallback for someone whose open clock-in sits
                                                    // under the shift ID one below the current one. For
                                                    // example, shift 42 checks 41, and here overtime is
                                                    // not filtered. A non-numeric ShiftID makes the
                                                    // conversion throw, which ends in the outer catch.
                                                    string strGetEmpRegisterTimeIn = "SELECT * FROM EmployeeRegister WHERE ClockOutStatus='0' AND EmpID='" + dtLogging.Rows[j]["ID"].ToString() + "' AND ShiftID='" + PreShiftID + "' Order By ID DESC ";
                                                    DataTable dtGetEmpRegisterTimeIn = SQLCEHelper.GetDTRecord(strGetEmpRegisterTimeIn);
                                                    if (dtGetEmpRegisterTimeIn.Rows.Count > 0)
                                                    {
                                                        // Besides clocking the employee out, this sets OT to
                                                        // 'False' on that earlier record.
                                                        string strUpdateEmpRegister = "UPDATE [EmployeeRegister]  SET ClockOutTime='" + DateTime.Now.ToString("HH:mm:ss") + "', ClockOutStatus='" + true + "',OT='" + false + "' WHERE ID='" + dtGetEmpRegisterTimeIn.Rows[0]["ID"].ToString() + "'";
                                                        int ReturnEmpRegister = SQLCEHelper.UpdateRecord(strUpdateEmpRegister);
                                                        if (ReturnEmpRegister > 0)
                                                            LoggedEmp.DeletDTTable(dtLogging.Rows[j]["ID"].ToString());//DELETE FROM DTLOGGIN EMPLOYEE USING ID
                                                    }
                                                }
                                            }
                                        }

                                        // Runs only after the shift update succeeded. It hides an
                                        // open SaleFrontPage, shows the front page created with
                                        // this form, then closes this form.
                                        AlnorexGlobleMth.HideExistingOpenForm("SaleFrontPage");
                                        ObjObdeRoFront.Show();
                                        this.Close();

                                    }
                                    else
                                        AlnorexGlobleMth.ShowAlertBox("Error", "Shift Register Close Details Not Save Successfully");
                                }
                                
                            }
                            else
                                AlnorexGlobleMth.ShowAlertBox("Error", "Failed to insert ShiftClose Cash Details !");
                        }
                        else
                        {
                            AlnorexGlobleMth.ShowAlertBox("Error", "Error Inserting End of Details !");
                        }
                    }
               }

                //Auto Sync Table
                SyncTasks.AutoSync_StartOfDay();
                // These sync calls run even when no open StartOfDay row was found, unless an
                // earlier exception jumped to the catch.
                SyncTasks.AutoSync_EndOfDay();
                SyncTasks.AutoSync_ShiftCashDetails();
                SyncTasks.AutoSync_ShiftRegister();
                SyncTasks.AutoSync_EmployeeRegister();
                SyncTasks.AutoSync_SafeAmt();
                SyncTasks.AutoSync_SafeAmtUpdate();
            }
            catch (Exception ex)
            {
                // Parse failures of the counts, the deposit or ShiftID end here with their
                // message. No transaction is opened in this method, so writes already made stay in
                // place.
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }
        /// <summary>
        /// Plus-button handler shared by every denomination row; the sender's Name picks the case.
        /// Each case reloads the total and the row count from the boxes, adds one unit and its face
        /// value, and writes both back. Example: a total of 12.35 with 2 quarters becomes 3
        /// quarters and 12.60 after one press of the quarter plus button.
        /// </summary>
        private void Counter_Increament(object sender, EventArgs e)
        {
            try
            {
                // A box holding only a line break counts as zero, and any other text must parse as
                // a decimal. The box starts as a line break followed by 0, which parses as 0
                // because leading white space is accepted.
                TotalCashInHand = txtEndOfDay.Text == "\r\n" ? 0 : Convert.ToDecimal(txtEndOfDay.Text);

                // The cast expects a Button; every control wired to this handler in the layout is
                // a button.
                Button btn = (Button)sender;
                
                // Cases compare against the Name strings set in the layout. A button renamed
                // without updating its case falls to default and changes nothing.
                switch (btn.Name)
                {
                    case "BtnIncrease_100":
                        // An empty count box reads as zero; non-numeric text throws, and the catch
                        // shows the message without changing either box.
                        CurrCounter = (TBCount_100.Text == "") ? 0 : Convert.ToInt32(TBCount_100.Text) ;

                        TotalCashInHand += 100; 
                        CurrCounter++;
                        TBCount_100.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_50":
                        CurrCounter = (TBCount_50.Text == "") ? 0 : Convert.ToInt32(TBCount_50.Text) ;
                       
                        TotalCashInHand += 50;
                        CurrCounter++;
                        TBCount_50.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_20":
                        CurrCounter = (TBCount_20.Text == "") ? 0 : Convert.ToInt32(TBCount_20.Text) ;

                        TotalCashInHand += 20;
                        CurrCounter++;
                        TBCount_20.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_10":
                        CurrCounter = (TBCount_10.Text == "") ? 0 : Convert.ToInt32(TBCount_10.Text) ;

                        TotalCashInHand += 10;
                        CurrCounter++;
                        TBCount_10.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_5":
                        CurrCounter = (TBCount_5.Text == "") ? 0 : Convert.ToInt32(TBCount_5.Text) ;

                        TotalCashInHand += 5;
                        CurrCounter++;
                        TBCount_5.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_1":
                        CurrCounter = (TBCount_1.Text == "") ? 0 : Convert.ToInt32(TBCount_1.Text) ;

                        TotalCashInHand += 1;
                        CurrCounter++;
                        TBCount_1.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_Quarter":
                        CurrCounter = (TBCount_Quarter.Text == "") ? 0 : Convert.ToInt32(TBCount_Quarter.Text) ;

                        // Coin values are decimal literals, so repeated adds stay exact. Four
                        // quarters add exactly 1.00, and the shown total keeps two decimal places.
                        TotalCashInHand += 0.25m;
                        CurrCounter++;
                        TBCount_Quarter.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_Dime":
                        CurrCounter = (TBCount_Dime.Text == "") ? 0 : Convert.ToInt32(TBCount_Dime.Text) ;

                        TotalCashInHand += 0.1m;
                        CurrCounter++;
                        TBCount_Dime.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_Nickle":
                        CurrCounter = (TBCount_Nickle.Text == "") ? 0 : Convert.ToInt32(TBCount_Nickle.Text) ;

                        TotalCashInHand += 0.05m;
                        CurrCounter++;
                        TBCount_Nickle.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_Penny":
                        CurrCounter = (TBCount_Penny.Text == "") ? 0 : Convert.ToInt32(TBCount_Penny.Text) ;

                        TotalCashInHand += 0.01m;
                        CurrCounter++;
                        TBCount_Penny.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    default:
                        break;
                }
            }
            catch (Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }
        /// <summary>
        /// Minus-button handler that mirrors Counter_Increament. It removes one unit and its face
        /// value only while the row count is above zero and the total is positive. Example: 3 tens
        /// with a total of 45.00 become 2 tens and 35.00. With 0 tens nothing changes, and both
        /// boxes are rewritten with their old values.
        /// </summary>
        private void Counter_Decreament(object sender, EventArgs e)
        {
            try
            {
                TotalCashInHand = txtEndOfDay.Text == "\r\n" ? 0 : Convert.ToDecimal(txtEndOfDay.Text);

                Button btn = (Button)sender;

                switch (btn.Name)
                {
                    case "BtnDecrease_100":
                        CurrCounter = (TBCount_100.Text == "") ? 0 : Convert.ToInt32(TBCount_100.Text);
                        
                        // The count check keeps the total from dropping for a unit that was never
                        // counted, and the second check stops the count at zero.
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 100;
                        if(CurrCounter > 0)    
                            CurrCounter -= 1;
                        TBCount_100.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_50":
                         CurrCounter = (TBCount_50.Text == "") ? 0 : Convert.ToInt32(TBCount_50.Text);
                       
                          if (TotalCashInHand > 0 && CurrCounter > 0)
                              TotalCashInHand -= 50;
                          if(CurrCounter > 0)
                            CurrCounter -= 1;
                        TBCount_50.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_20":
                        CurrCounter = (TBCount_20.Text == "") ? 0 : Convert.ToInt32(TBCount_20.Text);
                       
                          if (TotalCashInHand > 0 && CurrCounter > 0)
                              TotalCashInHand -= 20;
                          if (CurrCounter > 0)
                            CurrCounter -= 1;
                        TBCount_20.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_10":
                        CurrCounter = (TBCount_10.Text == "") ? 0 : Convert.ToInt32(TBCount_10.Text);
                        
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 10;
                          if (CurrCounter > 0)
                            CurrCounter -= 1;
                        TBCount_10.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_5":
                        CurrCounter = (TBCount_5.Text == "") ? 0 : Convert.ToInt32(TBCount_5.Text);
                        
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 5;
                          if (CurrCounter > 0)
                              CurrCounter -= 1;
                        TBCount_5.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_1":
                        CurrCounter = (TBCount_1.Text == "") ? 0 : Convert.ToInt32(TBCount_1.Text);
                       
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 1;
                        if (CurrCounter > 0)
                            CurrCounter -= 1;
                        TBCount_1.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Quarter":
                        CurrCounter = (TBCount_Quarter.Text == "") ? 0 : Convert.ToInt32(TBCount_Quarter.Text);
                       
                          if (TotalCashInHand > 0 && CurrCounter > 0)
                              TotalCashInHand -= 0.25m;
                          if (CurrCounter > 0)
                              CurrCounter -= 1;
                        TBCount_Quarter.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Dime":
                        CurrCounter = (TBCount_Dime.Text == "") ? 0 : Convert.ToInt32(TBCount_Dime.Text);
                        
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 0.1m;
                        if (CurrCounter > 0)
                            CurrCounter -= 1;
                        TBCount_Dime.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Nickle":
                        CurrCounter = (TBCount_Nickle.Text == "") ? 0 : Convert.ToInt32(TBCount_Nickle.Text);
                       
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 0.05m;
                        if (CurrCounter > 0)
                            CurrCounter -= 1;
                        TBCount_Nickle.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Penny":
                        CurrCounter = (TBCount_Penny.Text == "") ? 0 : Convert.ToInt32(TBCount_Penny.Text);
                       
                        // Decimal subtraction keeps two places here, so 0.05 minus 0.01 shows
                        // 0.04.
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 0.01m;
                        if (CurrCounter > 0)
                            CurrCounter -=  1;
                        TBCount_Penny.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    default:
                        break;
                }
            }
            catch (Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }
        /// <summary>
        /// Toggle on each row's 'o' button that switches the row between button counting and typed
        /// entry. Count boxes start disabled, so the first click takes the else branch: it disables
        /// plus and minus, subtracts the row's counted value, zeroes the count and unlocks the box.
        /// The next click re-enables plus and minus, adds the typed count times the face value and
        /// locks the box. Example: with a total of 250 and 3 fifties, the first click gives 100 and
        /// a count of 0; typing 4 and clicking again gives 300.
        /// </summary>
        private void Counter_Enable(object sender, EventArgs e)
        {
            try
            {
                Button btn = (Button)sender;
                // Counter and TotalCash are locals, so this handler leaves the TotalCashInHand and
                // CurrCounter fields untouched.
                int Counter = 0;
                decimal TotalCash = 0;
                decimal IntCoinCash = 0;
                switch (btn.Name)
                {
                    case "btn_100":
                        if (TBCount_100.Enabled == true)
                        {
                            BtnIncrease_100.Enabled = true;
                            BtnDecrease_100.Enabled = true;
                            BtnIncrease_100.BackColor = System.Drawing.Color.DeepSkyBlue;
                            BtnDecrease_100.BackColor = System.Drawing.Color.LightCoral;

                            // There is no empty check here. An empty or non-numeric count throws
                            // at this point and the catch shows the message, with the buttons
                            // already re-enabled and the box still editable.
                            Counter = Convert.ToInt32(TBCount_100.Text);
                            TotalCash = Convert.ToDecimal(txtEndOfDay.Text);
                            // Adding the face value once per counted unit equals count times face
                            // value; for example, 4 hundreds add 400.
                            for (int i = 0; i < Counter; i++)
                            {
                                TotalCash = TotalCash + 100;
                            }
                            txtEndOfDay.Text = TotalCash.ToString();
                            TBCount_100.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_100.Enabled = false;
                            BtnDecrease_100.Enabled = false;
                            BtnIncrease_100.BackColor = System.Drawing.Color.LightSkyBlue;
                            BtnDecrease_100.BackColor = System.Drawing.Color.LightPink;

                            Counter = Convert.ToInt32(TBCount_100.Text);
                            // Takes out what this row contributed before its count is cleared, so
                            // the total still equals the sum of the other rows.
                            TotalCash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Counter; i++)
                            {
                                TotalCash = TotalCash - 100;
                            }
                            txtEndOfDay.Text = TotalCash.ToString();
                            // The count is cleared so that typed entry starts from zero; the box
                            // is then unlocked for typing.
                            TBCount_100.Text = "0";
                            TBCount_100.Enabled = true;
                        }
                        break;
                    case "btn_50":
                        if (TBCount_50.Enabled == true)
                        {
                            BtnIncrease_50.Enabled = true;
                            BtnDecrease_50.Enabled = true;
                            BtnIncrease_50.BackColor = System.Drawing.Color.DeepSkyBlue;
                            BtnDecrease_50.BackColor = System.Drawing.Color.LightCoral;

                            Counter = Convert.ToInt32(TBCount_50.Text);
                            TotalCash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Counter; i++)
                            {
                                TotalCash = TotalCash + 50;
                            }
                            txtEndOfDay.Text = TotalCash.ToString();
                            TBCount_50.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_50.Enabled = false;
                            BtnDecrease_50.Enabled = false;
                            BtnIncrease_50.BackColor = System.Drawing.Color.LightSkyBlue;
                            BtnDecrease_50.BackColor = System.Drawing.Color.LightPink;

                            Counter = Convert.ToInt32(TBCount_50.Text);
                            TotalCash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Counter; i++)
                            {
                                TotalCash = TotalCash - 50;
                            }
                            txtEndOfDay.Text = TotalCash.ToString();
                            TBCount_50.Text = "0";
                            TBCount_50.Enabled = true;
                        }
                        break;
                    case "btn_20":
                        if (TBCount_20.Enabled == true)
                        {
                            BtnIncrease_20.Enabled = true;
                            BtnDecrease_20.Enabled = true;
                            BtnIncrease_20.BackColor = System.Drawing.Color.DeepSkyBlue;
                            BtnDecrease_20.BackColor = System.Drawing.Color.LightCoral;

                            Counter = Convert.ToInt32(TBCount_20.Text);
                            TotalCash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Counter; i++)
                            {
                                TotalCash = TotalCash + 20;
                            }
                            txtEndOfDay.Text = TotalCash.ToString();
                            TBCount_20.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_20.Enabled = false;
                            BtnDecrease_20.Enabled = false;
                            BtnIncrease_20.BackColor = System.Drawing.Color.LightSkyBlue;
                            BtnDecrease_20.BackColor = System.Drawing.Color.LightPink;

                            Counter = Convert.ToInt32(TBCount_20.Text);
                            TotalCash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Counter; i++)
                            {
                                TotalCash = TotalCash - 20;
                            }
                            txtEndOfDay.Text = TotalCash.ToString();
                            TBCount_20.Text = "0";
                            TBCount_20.Enabled = true;
                        }
                        break;
                    case "btn_10":
                        if (TBCount_10.Enabled == true)
                        {
                            BtnIncrease_10.Enabled = true;
                            BtnDecrease_10.Enabled = true;
                            BtnIncrease_10.BackColor = System.Drawing.Color.DeepSkyBlue;
                            BtnDecrease_10.BackColor = System.Drawing.Color.LightCoral;

                            Counter = Convert.ToInt32(TBCount_10.Text);
                            TotalCash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Counter; i++)
                            {
                                TotalCash = TotalCash + 10;
                            }
                            txtEndOfDay.Text = TotalCash.ToString();
                            TBCount_10.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_10.Enabled = false;
                            BtnDecrease_10.Enabled = false;
                            BtnIncrease_10.BackColor = System.Drawing.Color.LightSkyBlue;
                            BtnDecrease_10.BackColor = System.Drawing.Color.LightPink;

                            Counter = Convert.ToInt32(TBCount_10.Text);
                            TotalCash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Counter; i++)
                            {
                                TotalCash = TotalCash - 10;
                            }
                            txtEndOfDay.Text = TotalCash.ToString();
                            TBCount_10.Text = "0";
                            TBCount_10.Enabled = true;
                        }
                        break;
                    case "btn_5":
                        if (TBCount_5.Enabled == true)
                        {
                            BtnIncrease_5.Enabled = true;
                            BtnDecrease_5.Enabled = true;
                            BtnIncrease_5.BackColor = System.Drawing.Color.DeepSkyBlue;
                            BtnDecrease_5.BackColor = System.Drawing.Color.LightCoral;

                            Counter = Convert.ToInt32(TBCount_5.Text);
                            TotalCash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Counter; i++)
                            {
                                TotalCash = TotalCash + 5;
                            }
                            txtEndOfDay.Text = TotalCash.ToString();
                            TBCount_5.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_5.Enabled = false;
                            BtnDecrease_5.Enabled = false;
                            BtnIncrease_5.BackColor = System.Drawing.Color.LightSkyBlue;
                            BtnDecrease_5.BackColor = System.Drawing.Color.LightPink;

                            Counter = Convert.ToInt32(TBCount_5.Text);
                            TotalCash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Counter; i++)
                            {
                                TotalCash = TotalCash - 5;
                            }
                            txtEndOfDay.Text = TotalCash.ToString();
                            TBCount_5.Text = "0";
                            TBCount_5.Enabled = true;
                        }
                        break;
                    case "btn_1":
                        if (TBCount_1.Enabled == true)
                        {
                            BtnIncrease_1.Enabled = true;
                            BtnDecrease_1.Enabled = true;
                            BtnIncrease_1.BackColor = System.Drawing.Color.DeepSkyBlue;
                            BtnDecrease_1.BackColor = System.Drawing.Color.LightCoral;

                            Counter = Convert.ToInt32(TBCount_1.Text);
                            TotalCash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Counter; i++)
                            {
                                TotalCash = TotalCash + 1;
                            }
                            txtEndOfDay.Text = TotalCash.ToString();
                            TBCount_1.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_1.Enabled = false;
                            BtnDecrease_1.Enabled = false;
                            BtnIncrease_1.BackColor = System.Drawing.Color.LightSkyBlue;
                            BtnDecrease_1.BackColor = System.Drawing.Color.LightPink;

                            Counter = Convert.ToInt32(TBCount_1.Text);
                            TotalCash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Counter; i++)
                            {
                                TotalCash = TotalCash - 1;
                            }
                            txtEndOfDay.Text = TotalCash.ToString();
                            TBCount_1.Text = "0";
                            TBCount_1.Enabled = true;
                        }
                        break;
                    case "btn_Quarter":
                        if (TBCount_Quarter.Enabled == true)
                        {
                            BtnIncrease_Quarter.Enabled = true;
                            BtnDecrease_Quarter.Enabled = true;
                            BtnIncrease_Quarter.BackColor = System.Drawing.Color.DeepSkyBlue;
                            BtnDecrease_Quarter.BackColor = System.Drawing.Color.LightCoral;

                            Counter = Convert.ToInt32(TBCount_Quarter.Text);
                            TotalCash = Convert.ToDecimal(txtEndOfDay.Text);
                            // Converting the double 0.25 gives exactly 0.25 as a decimal; the loop
                            // adds it once per quarter, so 6 quarters add 1.50.
                            IntCoinCash = Convert.ToDecimal(0.25);
                            for (int i = 0; i < Counter; i++)
                            {
                                TotalCash = TotalCash + IntCoinCash;
                            }
                            txtEndOfDay.Text = TotalCash.ToString();
                            TBCount_Quarter.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Quarter.Enabled = false;
                            BtnDecrease_Quarter.Enabled = false;
                            BtnIncrease_Quarter.BackColor = System.Drawing.Color.LightSkyBlue;
                            BtnDecrease_Quarter.BackColor = System.Drawing.Color.LightPink;

                            Counter = Convert.ToInt32(TBCount_Quarter.Text);
                            TotalCash = Convert.ToDecimal(txtEndOfDay.Text);
                            IntCoinCash = Convert.ToDecimal(0.25);
                            for (int i = 0; i < Counter; i++)
                            {
                                TotalCash = TotalCash - IntCoinCash;
                            }
                            txtEndOfDay.Text = TotalCash.ToString();
                            TBCount_Quarter.Text = "0";
                            TBCount_Quarter.Enabled = true;
                        }
                        break;
                    case "btn_Dime":
                        if (TBCount_Dime.Enabled == true)
                        {
                            BtnIncrease_Dime.Enabled = true;
                            BtnDecrease_Dime.Enabled = true;
                            BtnIncrease_Dime.BackColor = System.Drawing.Color.DeepSkyBlue;
                            BtnDecrease_Dime.BackColor = System.Drawing.Color.LightCoral;

                            Counter = Convert.ToInt32(TBCount_Dime.Text);
                            TotalCash = Convert.ToDecimal(txtEndOfDay.Text);
                            // The double 0.10 converts to the decimal 0.1, so 7 dimes add exactly
                            // 0.7.
                            IntCoinCash = Convert.ToDecimal(0.10);
                            for (int i = 0; i < Counter; i++)
                            {
                                TotalCash = TotalCash + IntCoinCash;
                            }
                            txtEndOfDay.Text = TotalCash.ToString();
                            TBCount_Dime.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Dime.Enabled = false;
                            BtnDecrease_Dime.Enabled = false;
                            BtnIncrease_Dime.BackColor = System.Drawing.Color.LightSkyBlue;
                            BtnDecrease_Dime.BackColor = System.Drawing.Color.LightPink;

                            Counter = Convert.ToInt32(TBCount_Dime.Text);
                            TotalCash = Convert.ToDecimal(txtEndOfDay.Text);
                            IntCoinCash = Convert.ToDecimal(0.10);
                            for (int i = 0; i < Counter; i++)
                            {
                                TotalCash = TotalCash - IntCoinCash;
                            }
                            txtEndOfDay.Text = TotalCash.ToString();
                            TBCount_Dime.Text = "0";
                            TBCount_Dime.Enabled = true;
                        }
                        break;
                    case "btn_Nickle":
                        if (TBCount_Nickle.Enabled == true)
                        {
                            BtnIncrease_Nickle.Enabled = true;
                            BtnDecrease_Nickle.Enabled = true;
                            BtnIncrease_Nickle.BackColor = System.Drawing.Color.DeepSkyBlue;
                            BtnDecrease_Nickle.BackColor = System.Drawing.Color.LightCoral;

                            Counter = Convert.ToInt32(TBCount_Nickle.Text);
                            TotalCash = Convert.ToDecimal(txtEndOfDay.Text);
                            // The double 0.05 converts to the decimal 0.05, so 9 nickels add
                            // exactly 0.45.
                            IntCoinCash = Convert.ToDecimal(0.05);
                            for (int i = 0; i < Counter; i++)
                            {
                                TotalCash = TotalCash + IntCoinCash;
                            }
                            txtEndOfDay.Text = TotalCash.ToString();
                            TBCount_Nickle.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Nickle.Enabled = false;
                            BtnDecrease_Nickle.Enabled = false;
                            BtnIncrease_Nickle.BackColor = System.Drawing.Color.LightSkyBlue;
                            BtnDecrease_Nickle.BackColor = System.Drawing.Color.LightPink;

                            Counter = Convert.ToInt32(TBCount_Nickle.Text);
                            TotalCash = Convert.ToDecimal(txtEndOfDay.Text);
                            IntCoinCash = Convert.ToDecimal(0.05);
                            for (int i = 0; i < Counter; i++)
                            {
                                TotalCash = TotalCash - IntCoinCash;
                            }
                            txtEndOfDay.Text = TotalCash.ToString();
                            TBCount_Nickle.Text = "0";
                            TBCount_Nickle.Enabled = true;
                        }
                        break;
                    case "btn_Penny":
                        if (TBCount_Penny.Enabled == true)
                        {
                            BtnIncrease_Penny.Enabled = true;
                            BtnDecrease_Penny.Enabled = true;
                            BtnIncrease_Penny.BackColor = System.Drawing.Color.DeepSkyBlue;
                            BtnDecrease_Penny.BackColor = System.Drawing.Color.LightCoral;

                            Counter = Convert.ToInt32(TBCount_Penny.Text);
                            TotalCash = Convert.ToDecimal(txtEndOfDay.Text);
                            // The double 0.01 converts to the decimal 0.01, so 37 pennies add
                            // exactly 0.37.
                            IntCoinCash = Convert.ToDecimal(0.01);
                            for (int i = 0; i < Counter; i++)
                            {
                                TotalCash = TotalCash + IntCoinCash;
                            }
                            txtEndOfDay.Text = TotalCash.ToString();
                            TBCount_Penny.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Penny.Enabled = false;
                            BtnDecrease_Penny.Enabled = false;
                            BtnIncrease_Penny.BackColor = System.Drawing.Color.LightSkyBlue;
                            BtnDecrease_Penny.BackColor = System.Drawing.Color.LightPink;

                            Counter = Convert.ToInt32(TBCount_Penny.Text);
                            TotalCash = Convert.ToDecimal(txtEndOfDay.Text);
                            IntCoinCash = Convert.ToDecimal(0.01);
                            for (int i = 0; i < Counter; i++)
                            {
                                TotalCash = TotalCash - IntCoinCash;
                            }
                            txtEndOfDay.Text = TotalCash.ToString();
                            TBCount_Penny.Text = "0";
                            TBCount_Penny.Enabled = true;
                        }
                        break;
                    default:
                        break;
                }
            }
            catch (Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }
        #endregion

        #region REPORT EVENTS
        /// <summary>
        /// Builds the receipt from the RDLC file, binding company details and the latest end-of-day
        /// counts, renders it to page streams and sends them to the printer. The report path is
        /// relative, so it resolves against the process working directory. EnableExternalImages
        /// lets the report load the logo from the file path that GetComData builds.
        /// </summary>
        internal void PrintSODReceipt()
        {
            this.reportViewer1.ProcessingMode = ProcessingMode.Local;
            this.reportViewer1.LocalReport.ReportPath = @"RDLCReports\RegisterReceipt.rdlc";
            this.reportViewer1.LocalReport.EnableExternalImages = true;

            RegisterReceiptDataSet dscomDetails = GetComData();
            RegisterReceiptDataSet SODDetails = GetSODDetails();

            // Both sources are picked by table index, so changing the table order in
            // RegisterReceiptDataSet changes what the report receives. The names DataSet1 and
            // DataSet2 must match the data set names defined in the RDLC file.
            ReportDataSource CompanyData = new ReportDataSource("DataSet1", dscomDetails.Tables[3]);
            ReportDataSource SODData = new ReportDataSource("DataSet2", SODDetails.Tables[2]);

            reportViewer1.LocalReport.DataSources.Clear();
            reportViewer1.LocalReport.DataSources.Clear();

            // Adding after the clear keeps sources from an earlier print on this same viewer from
            // piling up.
            reportViewer1.LocalReport.DataSources.Add(CompanyData);
            reportViewer1.LocalReport.DataSources.Add(SODData);

            // Export replaces the streams list, so pages from a previous run are not reprinted.
            // Resetting pageIndex before Print makes drawing start at the first page.
            Export(reportViewer1.LocalReport);

            pageIndex = 0;
            Print();
        }
        /// <summary>
        /// Fills one CompanyDetails row through three lookups: Company by the fixed ID in the
        /// query, its RegisteredAddress into Address, and that address's ContactID into Contact. If
        /// any lookup returns no row, the table is returned empty.
        /// </summary>
        internal RegisterReceiptDataSet GetComData()
        {
            using (RegisterReceiptDataSet dset = new RegisterReceiptDataSet())
            {
                DataTable dt_comdetails = dset.Tables["CompanyDetails"];

                // Get Company Info //

                string strcommon = "SELECT * FROM Company WHERE ID LIKE '28'";
                DataTable dtcommon = SQLCEHelper.GetDTRecord(strcommon);
                if (dtcommon.Rows.Count > 0)//Check Com Record Is Not NUll
                {
                    string strcomadrs = "SELECT * FROM Address WHERE ID LIKE '" + dtcommon.Rows[0]["RegisteredAddress"].ToString() + "'";
                    DataTable dt_comadrs = SQLCEHelper.GetDTRecord(strcomadrs);
                    if (dt_comadrs.Rows.Count > 0)//Check Com Address Is Not NUll
                    {
                        string strcontact = "SELECT * FROM Contact WHERE ID LIKE '" + dt_comadrs.Rows[0]["ContactID"].ToString() + "'";
                        DataTable dt_contact = SQLCEHelper.GetDTRecord(strcontact);
                        if (dt_contact.Rows.Count > 0)
                        {
                            // The stored Image value is appended straight onto the startup folder
                            // path, so it must begin with a path separator to form a usable file
                            // path.
                            string comImagePath = Application.StartupPath + dtcommon.Rows[0]["Image"].ToString();
                            // Values are added by position, so their order must match the column
                            // order of the CompanyDetails table.
                            dt_comdetails.Rows.Add(comImagePath, dtcommon.Rows[0]["CompanyName"].ToString(), dt_comadrs.Rows[0]["Address1"].ToString(), dt_comadrs.Rows[0]["Address2"].ToString(), dt_comadrs.Rows[0]["City"].ToString(), dt_comadrs.Rows[0]["State"].ToString(), dt_contact.Rows[0]["MobileNo1"].ToString(), dt_comadrs.Rows[0]["Country"].ToString(), dt_comadrs.Rows[0]["ZipCode"].ToString(), dtcommon.Rows[0]["TINNo"].ToString());
                        }
                    }
                }
                return dset;
            }
        }
        /// <summary>
        /// Reads the newest EndOfDay row for today and turns it into one DTREGISTER row. Each
        /// denomination gives its count and its value, count times face value, formatted with two
        /// decimals. Example: Quater 7 gives 1.75 and Hundred 3 gives 300.00. When no row exists
        /// for today, the table is returned empty.
        /// </summary>
        internal RegisterReceiptDataSet GetSODDetails()
        {
            using (RegisterReceiptDataSet dset = new RegisterReceiptDataSet())
            {
                DataTable dt_startofday = dset.Tables["DTREGISTER"];

                //Get End Of Day Details 
                
                string strstartOfDay = "SELECT * FROM EndOfDay WHERE Date LIKE '" + DateTime.Now.ToString("MM/dd/yyyy") + "' Order By ID DESC";
                DataTable dtstartofday = SQLCEHelper.GetDTRecord(strstartOfDay);
                if (dtstartofday.Rows.Count > 0)
                {
                    string Hundere = dtstartofday.Rows[0]["Hundred"].ToString();
                    string HundereAmt = (Convert.ToDecimal(dtstartofday.Rows[0]["Hundred"].ToString()) * Convert.ToDecimal(100)).ToString("0.00");
                    string fifty = dtstartofday.Rows[0]["Fifty"].ToString();
                    string fiftyAmt = (Convert.ToDecimal(dtstartofday.Rows[0]["Fifty"].ToString()) * Convert.ToDecimal(50)).ToString("0.00");
                    string Twenty = dtstartofday.Rows[0]["Twenty"].ToString();
                    string TwentyAmt = (Convert.ToDecimal(dtstartofday.Rows[0]["Twenty"].ToString()) * Convert.ToDecimal(20)).ToString("0.00");
                    string Ten = dtstartofday.Rows[0]["Ten"].ToString();
                    string TenAmt = (Convert.ToDecimal(dtstartofday.Rows[0]["Ten"].ToString()) * Convert.ToDecimal(10)).ToString("0.00");
                    string Five = dtstartofday.Rows[0]["Five"].ToString();
                    string FiveAmt = (Convert.ToDecimal(dtstartofday.Rows[0]["Five"].ToString()) * Convert.ToDecimal(5)).ToString("0.00");
                    string One = dtstartofday.Rows[0]["One"].ToString();
                    string OneAmt = (Convert.ToDecimal(dtstartofday.Rows[0]["One"].ToString()) * Convert.ToDecimal(1)).ToString("0.00");
                    string Half = dtstartofday.Rows[0]["Half"].ToString();
                    // The close-out writes Half as zero, so rows it created give 0 and 0.00 for
                    // this pair.
                    string HalfAmt = (Convert.ToDecimal(dtstartofday.Rows[0]["Half"].ToString()) * Convert.ToDecimal(0.50)).ToString("0.00");
                    string Quater = dtstartofday.Rows[0]["Quater"].ToString();
                    string QuaterAmt = (Convert.ToDecimal(dtstartofday.Rows[0]["Quater"].ToString()) * Convert.ToDecimal(0.25)).ToString("0.00");
                    string Dime = dtstartofday.Rows[0]["Dime"].ToString();
                    string DimeAmt = (Convert.ToDecimal(dtstartofday.Rows[0]["Dime"].ToString()) * Convert.ToDecimal(0.10)).ToString("0.00");
                    string Nickel = dtstartofday.Rows[0]["Nickel"].ToString();
                    string NickelAmt = (Convert.ToDecimal(dtstartofday.Rows[0]["Nickel"].ToString()) * Convert.ToDecimal(0.05)).ToString("0.00");
                    string Penny = dtstartofday.Rows[0]["Penny"].ToString();
                    string PennyAmt = (Convert.ToDecimal(dtstartofday.Rows[0]["Penny"].ToString()) * Convert.ToDecimal(0.01)).ToString("0.00");


                    // Total and Cash both come from the Total column, which holds the counted
                    // amount rather than the deposit or register split.
                    string Total = dtstartofday.Rows[0]["Total"].ToString();
                    string Cash = dtstartofday.Rows[0]["Total"].ToString();
                    // The cashier name is looked up from the stored EmpID; a non-numeric EmpID
                    // throws, and this method has no catch.
                    string Cashier = AlnorexGlobleMth.GetCashierName(Convert.ToInt32(dtstartofday.Rows[0]["EmpID"].ToString()));

                    // Values are added by position in the DTREGISTER column order, with today's
                    // date and the fixed label "EndOfDay" first.
                    dt_startofday.Rows.Add(DateTime.Now.ToString("MM/dd/yyyy"), "EndOfDay", Cashier, Hundere, HundereAmt, fifty, fiftyAmt, Twenty, TwentyAmt, Ten, TenAmt, Five, FiveAmt, One, OneAmt, Half, HalfAmt, Quater, QuaterAmt, Dime, DimeAmt, Nickel, NickelAmt, Penny, PennyAmt, Total, Cash);
                }
                return dset;
            }
        }
        private void Export(LocalReport report)
        {
            // EMF output on a 3.5 by 11 inch page with zero margins; rendering calls CreateStream
            // once per page to get the stream it writes into.
            string deviceInfo =
            "<DeviceInfo>" +
            "  <OutputFormat>EMF</OutputFormat>" +
            "  <PageWidth>3.5in</PageWidth>" +
            "  <PageHeight>11in</PageHeight>" +
            "  <MarginTop>0in</MarginTop>" +
            "  <MarginLeft>0in</MarginLeft>" +
            "  <MarginRight>0in</MarginRight>" +
            "  <MarginBottom>0in</MarginBottom>" +
            "</DeviceInfo>";

            streams = new List<Stream>();
            Warning[] warnings;
            report.Render("Image", deviceInfo, CreateStream, out warnings);

            // After writing, each stream sits at its end. Rewinding lets the Metafile constructor
            // in PrintPage read each page from its start.
            foreach (Stream stream in streams)
                stream.Position = 0;       
        }
        /// <summary>
        /// Backs each page with a file in the Files folder under the working directory. The GUID in
        /// "N" form adds 32 hex digits that keep names unique, and FileMode.Create would overwrite
        /// an existing file of the same name. The folder must already exist, or FileStream throws.
        /// Each stream is kept in streams so that Print can close it later.
        /// </summary>
        private Stream CreateStream(string name, string fileNameExtension, Encoding encoding, string mimeType, bool willSeek)
        {
            Stream stream = new FileStream ("Files\\"+ name + Guid.NewGuid().ToString("N") + "." + fileNameExtension, FileMode.Create);
            streams.Add(stream);
            return stream;
        }
        /// <summary>
        /// Draws the current page scaled to the full page bounds, then advances. With two streams,
        /// the first call draws page 0 and sets HasMorePages true; the second draws page 1, reaches
        /// index 2 and sets it false.
        /// </summary>
        private void PrintPage(object sender, PrintPageEventArgs ev)
        {
            using (Metafile pageImage = new Metafile(streams[pageIndex]))
                ev.Graphics.DrawImage(pageImage, ev.PageBounds);
            pageIndex++;
            ev.HasMorePages = pageIndex < streams.Count;
        }
        /// <summary>
        /// Returns without printing if Export produced no pages. A PrintDocument with default
        /// settings targets the default printer. Print returns after PrintPage has run for each
        /// page, and then every stream is closed, which leaves the files in the Files folder.
        /// </summary>
        private void Print()
        {
            if (streams == null || streams.Count == 0)
                return;

            PrintDocument printDoc = new PrintDocument();
            printDoc.PrintPage += new PrintPageEventHandler(PrintPage);
            printDoc.Print();
            foreach (Stream s in streams)
                s.Close();
        }
        #endregion
        /// <summary>
        /// Reads Opening, Billing and ExtraAmt from the newest EmployeeCashRegister row, with a
        /// blank ExtraAmt counting as zero. It then refreshes the report viewer and opens the
        /// reserve count dialog modally before the form appears. Opening and Billing have no blank
        /// check, so an empty value throws out of Load.
        /// </summary>
        private void EndOfDay_Load(object sender, EventArgs e)
        {
            
            decimal OpeningAmt = 0;
            decimal CashIn = 0;
            decimal CashOut = 0;
            string strGetRegister = "SELECT * FROM EmployeeCashRegister Order By ID DESC";
            DataTable dtGetRegister = SQLCEHelper.GetDTRecord(strGetRegister);
            if (dtGetRegister.Rows.Count > 0)
            {
                OpeningAmt = Convert.ToDecimal(dtGetRegister.Rows[0]["Opening"].ToString());
                CashIn = Convert.ToDecimal(dtGetRegister.Rows[0]["Billing"].ToString());
                CashOut = (dtGetRegister.Rows[0]["ExtraAmt"].ToString() != "" && dtGetRegister.Rows[0]["ExtraAmt"] != null) ? Convert.ToDecimal(dtGetRegister.Rows[0]["ExtraAmt"].ToString()) : 0;
            }
            this.reportViewer1.RefreshReport();
            ReserveAmtCount frm = new ReserveAmtCount();
            frm.UpdateEventHandler += new ObdeRo.ReserveAmtCount.updatedelegate(RefreshReserveAmt); //Refresh Reserve Amount
            // ShowDialog holds Load until the reserve dialog closes, so txtReserveAmt is set
            // before counting starts.
            frm.ShowDialog();
        }
        /// <summary>
        /// Recomputes the register amount on every change to the deposit: register equals the
        /// counted total minus the deposit, shown with two decimals. Example: a total of 845.50 and
        /// a deposit of 800 give 45.50. When nothing has been counted, the register is shown as
        /// 0.00 and the cashier is told to count first.
        /// </summary>
        private void TBDeposit_TextChanged(object sender, EventArgs e)
        {
            try
            {
                decimal TotalEOD = Convert.ToDecimal(txtEndOfDay.Text);
                decimal Depo = Convert.ToDecimal(TBDeposit.Text);
                if (TotalEOD > 0)
                {
                    // A deposit larger than the total gives a negative register value here. The
                    // confirm handler then rejects it, because it requires a register above zero.
                    decimal RegisterVal = TotalEOD - Depo;
                    TBRegister.Text = RegisterVal.ToString("0.00");
                }
                else
                {
                    TBRegister.Text = "0.00";
                    // This runs on every text change, so the message reappears on each keystroke
                    // while the total is still zero.
                    MessageBox.Show("Count First !!!");
                }
            }
            catch (FormatException)
            {
                // Deleting every digit leaves empty text, which fails to parse and lands here;
                // typing a number again recomputes the register.
                MessageBox.Show("Cash Drop Fields Cannot Left Blank Place 0 If Not any Amount !!!");
            }
            catch (Exception ex)
            {
               
            }
        }
        
        /// <summary>
        /// Shared key filter for the deposit and total boxes. Digits and control keys such as
        /// backspace pass through, and every other key is marked handled so it never reaches the
        /// box. Because the decimal point and minus sign are blocked, typed amounts are whole,
        /// non-negative numbers.
        /// </summary>
        private void TBKeyPress(object sender, KeyPressEventArgs e)
        {
            if (!char.IsDigit(e.KeyChar) && !char.IsControl(e.KeyChar))
            {
                e.Handled = true;
            }
        }

        private void pictureBox1_Click(object sender, EventArgs e)
        {
            // Bound to the close image in the top corner; closing here skips every table write.
            this.Close();
        }
        /// <summary>
        /// Opens the same reserve count dialog as Load. Its button is hidden in the layout, so Load
        /// is the usual way the dialog appears.
        /// </summary>
        private void btnAddReserveValue_Click(object sender, EventArgs e)
        {
            ReserveAmtCount frm = new ReserveAmtCount();
            frm.UpdateEventHandler += new ObdeRo.ReserveAmtCount.updatedelegate(RefreshReserveAmt); //Refresh Reserve Amount
            frm.ShowDialog();
        }
        /// <summary>
        /// Takes the amount from SessionVariables.ReserveAmtValue, not from Args, so the dialog
        /// must set that session value before it raises the update event.
        /// </summary>
        private void RefreshReserveAmt(object sender, ReserveAmtCount.UpdateEventArgs Args)
        {
            this.txtReserveAmt.Text = SessionVariables.ReserveAmtValue.ToString();
        }

        /// <summary>
        /// Wired to the Get button beside the safe amount; opens the safe count dialog modally and
        /// hears about its updates through RefreshSafeAmt.
        /// </summary>
        private void btnAddSafeValue_Click(object sender, EventArgs e)
        {
            ObdeRo.RegistersAccount. SafeAmtCount frm = new ObdeRo.RegistersAccount. SafeAmtCount();
            frm.UpdateEventHandler += new ObdeRo.RegistersAccount.SafeAmtCount.updatedelegate(RefreshSafeAmt); //Refresh Safe Amount
            frm.ShowDialog();
        }
        /// <summary>
        /// Like the reserve callback, this reads SessionVariables.SafeAmtValue instead of the event
        /// arguments, so that value must be set before the event fires.
        /// </summary>
        private void RefreshSafeAmt(object sender, ObdeRo.RegistersAccount.SafeAmtCount.UpdateEventArgs Args)
        {
            this.TBSafeAmt.Text = SessionVariables.SafeAmtValue.ToString();
        }
    }
}
