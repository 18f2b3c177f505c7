/*
 * Lets a cashier count cash into the register by denomination and saves that count. Ten rows, from
 * $100 down to the penny, each hold a count box with plus, minus and a toggle button. The plus and
 * minus handlers change a row's count and the running total shown in txtEndOfDay, and the toggle
 * switches a row between button counting and typed entry. That display text is the state all
 * handlers share, read back on every press. Saving checks the display is above zero, then stores
 * the counts and adds their value to the open shift's and the clocked-in employee's cash-in
 * totals.
 */
using ObdeRo.App_Code;
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using System.Drawing;
namespace ObdeRo
{
    public partial class CashIN : Form
    {
        ObdeRoFrontPage ObjObdeRoFront = new ObdeRoFrontPage();
        /// <summary>
        /// Scratch copy of the running total. It is reloaded from the txtEndOfDay text at the start
        /// of every plus or minus press and written back to it, and nothing else in this form reads
        /// it, so changing it alone has no lasting effect.
        /// </summary>
        public decimal TotalCashInHand = 0;
        /// <summary>
        /// Scratch count for the row being changed by a plus or minus press. It is read from that
        /// row's box first and overwritten on the next press.
        /// </summary>
        public int CurrCounter = 0;
        /// <summary>
        /// InitializeComponent builds every control and wires the click, key and load handlers, so
        /// the handlers below depend on it having run.
        /// </summary>
        public CashIN()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Save handler for the button beside the total. It gates on the displayed total and then
        /// hands off to InsertCashIN, which works out the stored amount on its own from the count
        /// boxes.
        /// </summary>
        private void btnStartOfDay_Click(object sender, EventArgs e)
        {
            try
            {
                // A display of exactly a line break counts as 0. Any other text is trimmed and
                // parsed, so the designer's initial text, a line break followed by 0, parses as 0.
                // Text that doesn't parse throws into the empty catch below, and the click then
                // ends with no alert.
                decimal RegisterAmt = txtEndOfDay.Text != "\r\n" && txtEndOfDay.Text != null ? Convert.ToDecimal(txtEndOfDay.Text.Trim()) : Convert.ToDecimal(0);
                // Only a positive total saves. A display of 0, for example right after
                // ClearCounter, goes to the alert instead.
                if(RegisterAmt > 0)
                {
                    // InsertCashIN catches and reports its own exceptions, so ClearCounter below
                    // runs after every save attempt, failed or not. On success it runs after the
                    // form has already been told to close.
                    InsertCashIN();
                    ClearCounter();
                }
                else
                {
                    AlnorexGlobleMth.ShowAlertBox("Error","Register Or Deposit Amount Should not Be Zero Or Negative.");
                }
            }
            catch(Exception ex)
            {

            }
        }
        /// <summary>
        /// Puts the counts back to their start: the total text becomes 0 and every row's count
        /// becomes 0. Row modes are left as they are, so a row in typing mode stays editable with
        /// its plus and minus buttons off.
        /// </summary>
        private void ClearCounter()
        {
            try
            {
                // Set to plain 0 rather than the designer's line-break-then-0; both parse to zero
                // in the handlers.
                txtEndOfDay.Text = "0";
                TBCount_100.Text="0";
                TBCount_50.Text="0";
                TBCount_20.Text="0";
                TBCount_10.Text="0";
                TBCount_5.Text="0";
                TBCount_1.Text="0";
                TBCount_Quarter.Text="0";
                TBCount_Dime.Text="0";
                TBCount_Penny.Text="0";
                TBCount_Nickle.Text="0";
            }
            catch(Exception ex)
            {
            }
        }
        /// <summary>
        /// Saves one count in three steps: an EmpCashInOut row, then the open shift's CashIn, then
        /// the clocked-in employee's CashIn. Each step after the first runs only if the step before
        /// it found or wrote something. Any exception aborts the rest and shows its message, and rows
        /// already written stay in place.
        /// </summary>
        private void InsertCashIN()
        {
            try
            {
                // An empty session employee ID becomes 0, and that 0 is then both stored in the
                // new row and used in the employee lookup below. A non-numeric ID throws and ends
                // the save with an alert before anything is written.
                int empid = SessionVariables.EmpID.ToString() == "" ? 0 : Convert.ToInt32(SessionVariables.EmpID.ToString());
                // These stay 0 unless the shift and employee lookups below find rows.
                int ShiftID = 0, EmpOpenID = 0; 
                decimal dclShiftCashIn = 0, dclEmpCashIn = 0;
                // An empty count box counts as 0. Any other non-numeric text throws and ends the
                // save with an alert.
                decimal TBHundred     = TBCount_100.Text == "" ? 0 : Convert.ToDecimal(TBCount_100.Text);
                decimal TBFifty       = TBCount_50.Text == "" ? 0 : Convert.ToDecimal(TBCount_50.Text);
                decimal TBTwenty      = TBCount_20.Text == "" ? 0 : Convert.ToDecimal(TBCount_20.Text);
                decimal TBTen         = TBCount_10.Text == "" ? 0 : Convert.ToDecimal(TBCount_10.Text);
                decimal TBFive        = TBCount_5.Text == "" ? 0 : Convert.ToDecimal(TBCount_5.Text);
                decimal TBOne         = TBCount_1.Text == "" ? 0 : Convert.ToDecimal(TBCount_1.Text);
                // The form has no half-dollar row, so Half is always stored as 0 and left out of
                // the amount sum. The ten counts in that sum are paired by position with
                // CashInHand.Values in the order hundred, fifty, twenty, ten, five, one, quarter,
                // dime, nickel, penny, so the array order must match that table.
                decimal TBHalf        = Convert.ToDecimal(0);
                decimal TBQuater      = TBCount_Quarter.Text == "" ? 0 : Convert.ToDecimal(TBCount_Quarter.Text);
                decimal TBDime        = TBCount_Dime.Text == "" ? 0 : Convert.ToDecimal(TBCount_Dime.Text);
                decimal TBNickel      = TBCount_Nickle.Text == "" ? 0 : Convert.ToDecimal(TBCount_Nickle.Text);
                decimal TBPenny       = TBCount_Penny.Text == "" ? 0 : Convert.ToDecimal(TBCount_Penny.Text);
                // The amount is the counts at face value, not the display, so a count still in
                // typing mode is included.
                decimal RegisterAmt = new[] { TBHundred, TBFifty, TBTwenty, TBTen, TBFive, TBOne, TBQuater, TBDime, TBNickel, TBPenny }.Select((count, i) => count * CashInHand.Values[i]).Sum();
                // The row is always CashType 'IN', from register 0 to register 1. Date and time
                // are stored as separate text fields in MM/dd/yyyy and HH:mm:ss. The Total column
                // gets RegisterAmt, the sum of the stored counts at face value.
                string cashInSeries = "INSERT INTO EmpCashInOut (Date,Time,EmpID,CashType,FromRegister,ToRegister,Hundred,Fifty,Twenty,Ten,Five,One,Half,Quater,Dime,Nickel,Penny,Total) " +
                                      "VALUES ('" + DateTime.Now.ToString("MM/dd/yyyy") + "','" + DateTime.Now.ToString("HH:mm:ss") + "','" + empid + "','IN','" + 0 + "','" + 1 + "','" +
                                               TBHundred + "','" + TBFifty + "','" + TBTwenty + "','" + TBTen + "','" + TBFive + "','" + TBOne + "','" + TBHalf + "','" + TBQuater + "','" + TBDime + "','" + TBNickel + "','" + TBPenny + "','" + RegisterAmt + "')";
                // The insert counts as done when InsertRecord returns above zero. Anything else
                // skips the shift and employee steps and shows the insert error.
                int CashInResponse = SQLCEHelper.InsertRecord(cashInSeries);
                if(CashInResponse > 0)
                {
                    // Picks the newest shift still open, with CloseStatus '0'. Because of the ID
                    // DESC order, row 0 is the highest open ID, and only that shift is credited.
                    // If no shift is open, the shift and employee steps are skipped and the
                    // success alert still follows.
                    string qryshift = "SELECT * FROM ShiftRegister WHERE CloseStatus='0' Order By ID DESC";
                    DataTable dtCashInShiftRecord = SQLCEHelper.GetDTRecord(qryshift);
                    if(dtCashInShiftRecord.Rows.Count > 0)
                    {
                        ShiftID = Convert.ToInt32(dtCashInShiftRecord.Rows[0]["ID"].ToString());
                        // The stored CashIn goes through ToString and Convert.ToDecimal. An empty
                        // or null column throws a FormatException here, and the save stops with
                        // that message after the EmpCashInOut row already exists.
                        dclShiftCashIn = Convert.ToDecimal(dtCashInShiftRecord.Rows[0]["CashIn"].ToString());

                        // The new shift total is old plus this count, written back as text. A
                        // shift at 150.00 receiving a count worth 37.41 is set to 187.41.
                        string shiftCashInQuery = "UPDATE ShiftRegister SET CashIn='" + (dclShiftCashIn + RegisterAmt) + "' WHERE ID='" + ShiftID + "'";
                        int retCashInShift = SQLCEHelper.UpdateRecord(shiftCashInQuery);
                        // A failed shift update only alerts. The employee lookup still runs,
                        // because it depends on the shift row having been found, not on this
                        // update.
                        if(!(retCashInShift > 0))
                            AlnorexGlobleMth.ShowAlertBox("Error", "Cash In Details Not Updated For Current Shift");

                        // Finds the employee's newest record in that shift that is not clocked
                        // out, with ClockOutStatus '0'. When the session ID was empty, this looks
                        // up EmpID 0.
                        string ShiftEmpQry = "SELECT * FROM EmployeeRegister Where ShiftID='" + ShiftID + "' AND EmpID='" + empid + "' AND ClockOutStatus='0' Order By ID DESC ";
                        DataTable dtCashInEMPRecord = SQLCEHelper.GetDTRecord(ShiftEmpQry);
                        // If the employee has no open record, the employee credit is skipped with
                        // no alert, and the save still reports success.
                        if(dtCashInEMPRecord.Rows.Count > 0)
                        {
                            EmpOpenID = Convert.ToInt32(dtCashInEMPRecord.Rows[0]["ID"].ToString());
                            dclEmpCashIn = Convert.ToDecimal(dtCashInEMPRecord.Rows[0]["CashIn"].ToString());

                            // Same read-add-write as the shift. An employee at 20.00 plus a count
                            // of 37.41 becomes 57.41.
                            string EMPCashINQuery = "UPDATE EmployeeRegister SET CashIn='" + (dclEmpCashIn + RegisterAmt) + "' WHERE ID='" + EmpOpenID + "'";
                            int retCashIn = SQLCEHelper.UpdateRecord(EMPCashINQuery);
                            if(!(retCashIn > 0))
                                AlnorexGlobleMth.ShowAlertBox("Error", "Cash In Details Not Updated For Current Employee");
                        }
                    }
                    // Shown whenever the EmpCashInOut insert succeeded, even after one of the
                    // update alerts above, so a user can see an error followed by success.
                    AlnorexGlobleMth.ShowAlertBox("Success", "Cash IN Details Save Successfully");
                    // Closing happens here, before btnStartOfDay_Click resets the counts, which it
                    // still does after this method returns.
                    this.Close();
                }
                else
                {
                    // The insert reported no row. Nothing else is written, and the form stays open
                    // with its counts.
                    AlnorexGlobleMth.ShowAlertBox("Error", "Error Inserting Cash IN Details !");
                }
            }
            catch(Exception ex)
            {
                // Reached from any parse or database exception. Steps already done are kept, and
                // the form stays open.
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }
        /// <summary>
        /// Handler shared by all ten plus buttons. It tells them apart by the sender's Name, adds
        /// one to that row's count, and adds the row's face value to the displayed total.
        /// </summary>
        private void Counter_Increament(object sender, EventArgs e)
        {
            try
            {
                // The running total is re-read from the display on every press, so the display,
                // not the field, holds the true value. Arithmetic here is in decimal, so cent
                // values stay exact in the text. For example, ten dime presses from 0 show
                // "1.0".
                TotalCashInHand = txtEndOfDay.Text == "\r\n" ? 0 : Convert.ToDecimal(txtEndOfDay.Text);

                // The cast assumes a Button sender, which holds for every control wired to this
                // handler in the designer.
                Button btn = (Button)sender;
                // Matched against the designer Name strings. Renaming a button without updating
                // its case makes its presses fall to the default and do nothing.
                switch(btn.Name)
                {
                    case "BtnIncrease_100":
                        // A count box emptied in typing mode counts as 0. Non-integer text throws
                        // and is reported by the catch, leaving both boxes unchanged. For example,
                        // a $100 count of 2 with total 245.50 becomes count 3 and total 345.50.
                        CurrCounter = TBCount_100.Text == "" ? 0 : Convert.ToInt32(TBCount_100.Text);
                        TotalCashInHand = TotalCashInHand + 100;
                        CurrCounter = CurrCounter + 1;
                        TBCount_100.Text = CurrCounter.ToString();
                        // Decimal ToString keeps the scale of what was added: 245 plus 100 shows
                        // 345, while 245 plus 0.25 shows 245.25.
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_50":
                        CurrCounter = TBCount_50.Text == "" ? 0 : Convert.ToInt32(TBCount_50.Text);
                        TotalCashInHand = TotalCashInHand + 50;
                        CurrCounter = CurrCounter + 1;
                        TBCount_50.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_20":
                        CurrCounter = TBCount_20.Text == "" ? 0 : Convert.ToInt32(TBCount_20.Text);
                        TotalCashInHand = TotalCashInHand + 20;
                        CurrCounter = CurrCounter + 1;
                        TBCount_20.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_10":
                        CurrCounter = TBCount_10.Text == "" ? 0 : Convert.ToInt32(TBCount_10.Text);
                        TotalCashInHand = TotalCashInHand + 10;
                        CurrCounter = CurrCounter + 1;
                        TBCount_10.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_5":
                        CurrCounter = TBCount_5.Text == "" ? 0 : Convert.ToInt32(TBCount_5.Text);
                        TotalCashInHand = TotalCashInHand + 5;
                        CurrCounter = CurrCounter + 1;
                        TBCount_5.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_1":
                        CurrCounter = TBCount_1.Text == "" ? 0 : Convert.ToInt32(TBCount_1.Text);
                        TotalCashInHand = TotalCashInHand + 1;
                        CurrCounter = CurrCounter + 1;
                        TBCount_1.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_Quarter":
                        CurrCounter = TBCount_Quarter.Text == "" ? 0 : Convert.ToInt32(TBCount_Quarter.Text);
                        // The decimal literal keeps the quarter exact: four presses from 0 show
                        // 1.00.
                        TotalCashInHand = TotalCashInHand + 0.25m;
                        CurrCounter = CurrCounter + 1;
                        TBCount_Quarter.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_Dime":
                        CurrCounter = TBCount_Dime.Text == "" ? 0 : Convert.ToInt32(TBCount_Dime.Text);
                        TotalCashInHand = TotalCashInHand + 0.1m;
                        CurrCounter = CurrCounter + 1;
                        TBCount_Dime.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_Nickle":
                        CurrCounter = TBCount_Nickle.Text == "" ? 0 : Convert.ToInt32(TBCount_Nickle.Text);
                        TotalCashInHand = TotalCashInHand + 0.05m;
                        CurrCounter = CurrCounter + 1;
                        TBCount_Nickle.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_Penny":
                        CurrCounter = TBCount_Penny.Text == "" ? 0 : Convert.ToInt32(TBCount_Penny.Text);
                        TotalCashInHand = TotalCashInHand + 0.01m;
                        CurrCounter = CurrCounter + 1;
                        TBCount_Penny.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    // Reached only for a sender whose Name matches no case; nothing changes.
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
        /// Mirror of Counter_Increament for the minus buttons. It takes one off the row's count and
        /// the face value off the displayed total, stopping at a count of zero.
        /// </summary>
        private void Counter_Decreament(object sender, EventArgs e)
        {
            try
            {
                // Same rule as the plus handler: only a display of exactly a line break is read as
                // 0.
                TotalCashInHand = txtEndOfDay.Text == "\r\n" ? 0 : Convert.ToDecimal(txtEndOfDay.Text);

                Button btn = (Button)sender;
                switch (btn.Name)
                {
                    case "BtnDecrease_100":
                        CurrCounter = TBCount_100.Text == "" ? 0 : Convert.ToInt32(TBCount_100.Text);
                        // The total drops only while both the total and this row's count are above
                        // zero, so a press on a row at 0 leaves everything unchanged. For example,
                        // total 120 with a $100 count of 1 becomes total 20 and count 0, and a
                        // second press changes nothing.
                        if(TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand = TotalCashInHand - 100;
                        // The count never goes below 0.
                        if (CurrCounter > 0)
                            CurrCounter = CurrCounter - 1;
                        TBCount_100.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_50":
                        CurrCounter = TBCount_50.Text == "" ? 0 : Convert.ToInt32(TBCount_50.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand = TotalCashInHand - 50;
                        if (CurrCounter > 0)
                            CurrCounter = CurrCounter - 1;
                        TBCount_50.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_20":
                        CurrCounter = TBCount_20.Text == "" ? 0 : Convert.ToInt32(TBCount_20.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand = TotalCashInHand - 20;
                        if (CurrCounter > 0)
                            CurrCounter = CurrCounter - 1;
                        TBCount_20.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_10":
                        CurrCounter = TBCount_10.Text == "" ? 0 : Convert.ToInt32(TBCount_10.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand = TotalCashInHand - 10;
                        if (CurrCounter > 0)
                            CurrCounter = CurrCounter - 1;
                        TBCount_10.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_5":
                        CurrCounter = TBCount_5.Text == "" ? 0 : Convert.ToInt32(TBCount_5.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand = TotalCashInHand - 5;
                        if (CurrCounter > 0)
                            CurrCounter = CurrCounter - 1;
                        TBCount_5.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_1":
                        CurrCounter = TBCount_1.Text == "" ? 0 : Convert.ToInt32(TBCount_1.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand = TotalCashInHand - 1;
                        if (CurrCounter > 0)
                            CurrCounter = CurrCounter - 1;
                        TBCount_1.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Quarter":
                        CurrCounter = TBCount_Quarter.Text == "" ? 0 : Convert.ToInt32(TBCount_Quarter.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand = TotalCashInHand - 0.25m;
                        if (CurrCounter > 0)
                            CurrCounter = CurrCounter - 1;
                        TBCount_Quarter.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    // The total 0.30 with a dime count of 3 becomes 0.20 and 2, exact because the
                    // arithmetic is decimal.
                    case "BtnDecrease_Dime":
                        CurrCounter = TBCount_Dime.Text == "" ? 0 : Convert.ToInt32(TBCount_Dime.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand = TotalCashInHand - 0.1m;
                        if (CurrCounter > 0)
                            CurrCounter = CurrCounter - 1;
                        TBCount_Dime.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Nickle":
                        CurrCounter = TBCount_Nickle.Text == "" ? 0 : Convert.ToInt32(TBCount_Nickle.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand = TotalCashInHand - 0.05m;
                        if (CurrCounter > 0)
                            CurrCounter = CurrCounter - 1;
                        TBCount_Nickle.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Penny":
                        CurrCounter = TBCount_Penny.Text == "" ? 0 : Convert.ToInt32(TBCount_Penny.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand = TotalCashInHand - 0.01m;
                        if (CurrCounter > 0)
                            CurrCounter = CurrCounter - 1;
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
        /// Handler for every row's o button. It flips the row between two modes. In button mode,
        /// the count box is locked and plus and minus work. In typing mode, the box is editable and
        /// plus and minus are off and lightened. The count box's Enabled flag is the only record of
        /// a row's mode, and the designer starts every row in button mode.
        /// </summary>
        private void Counter_Enable(object sender, EventArgs e)
        {
            try
            {
                Button btn = (Button)sender;
                switch (btn.Name)
                {
                    case "btn_100":
                        // An editable box means the row is in typing mode, so this press leaves
                        // it: the buttons come back and the typed count is added to the total.
                        if (TBCount_100.Enabled == true)
                        {
                            BtnIncrease_100.Enabled = true;
                            BtnDecrease_100.Enabled = true;
                            BtnIncrease_100.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_100.BackColor = Color.LightCoral;

                            // Neither parse has a special case here. An empty count box or a
                            // display of only a line break throws after the buttons above were
                            // already switched on, and the alert leaves the row with both an
                            // editable box and working buttons.
                            int CountVal = Convert.ToInt32(TBCount_100.Text); decimal CurCountVal = Convert.ToDecimal(txtEndOfDay.Text); 
                            // Adds the face value once per counted note instead of multiplying, so
                            // a count of 0 or below adds nothing. For example, a typed count of 4
                            // with total 12.50 gives 412.50.
                            for (int i = 0; i < CountVal; i++)
                            {
                                CurCountVal = CurCountVal + 100;
                            }
                            // Writing the sum back here is the only way a typed count reaches the
                            // display total.
                            txtEndOfDay.Text = CurCountVal.ToString();
                            TBCount_100.Enabled = false;
                        }
                        else
                        {
                            // A locked box means button mode, so this press enters typing mode.
                            // The row's current value is taken out of the total and its count
                            // reset, so the count typed next replaces it rather than adding to it.
                            BtnIncrease_100.Enabled = false;
                            BtnDecrease_100.Enabled = false;
                            BtnIncrease_100.BackColor = Color.LightSkyBlue;
                            BtnDecrease_100.BackColor = Color.LightPink;
                            // For example, a $100 count of 3 with total 325.50 leaves 25.50.
                            int CountVal = Convert.ToInt32(TBCount_100.Text); decimal CurCountVal = Convert.ToDecimal(txtEndOfDay.Text); 
                            for (int i = 0; i < CountVal; i++)
                            {
                                CurCountVal = CurCountVal - 100;
                            }
                            txtEndOfDay.Text = CurCountVal.ToString();
                            // Zeroing the count keeps display and count in step: the value just
                            // removed must not be counted again when the row is toggled back.
                            TBCount_100.Text="0"; 
                            // Enabling the box last marks the row as in typing mode for the next
                            // toggle press. The designer attaches the digit filter only to
                            // txtEndOfDay, so these boxes take any typed text, and the parses then
                            // reject non-numbers with an alert.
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

                            int CountVal = Convert.ToInt32(TBCount_50.Text); decimal CurCountVal = Convert.ToDecimal(txtEndOfDay.Text); 
                            for (int i = 0; i < CountVal; i++)
                            {
                                CurCountVal = CurCountVal + 50;
                            }
                            txtEndOfDay.Text = CurCountVal.ToString();
                            TBCount_50.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_50.Enabled = false;
                            BtnDecrease_50.Enabled = false;
                            BtnIncrease_50.BackColor = Color.LightSkyBlue;
                            BtnDecrease_50.BackColor = Color.LightPink;
                            int CountVal = Convert.ToInt32(TBCount_50.Text); decimal CurCountVal = Convert.ToDecimal(txtEndOfDay.Text); 
                            for (int i = 0; i < CountVal; i++)
                            {
                                CurCountVal = CurCountVal - 50;
                            }
                            txtEndOfDay.Text = CurCountVal.ToString();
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

                            int CountVal = Convert.ToInt32(TBCount_20.Text); decimal CurCountVal = Convert.ToDecimal(txtEndOfDay.Text); 
                            for (int i = 0; i < CountVal; i++)
                            {
                                CurCountVal = CurCountVal + 20;
                            }
                            txtEndOfDay.Text = CurCountVal.ToString();
                            TBCount_20.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_20.Enabled = false;
                            BtnDecrease_20.Enabled = false;
                            BtnIncrease_20.BackColor = Color.LightSkyBlue;
                            BtnDecrease_20.BackColor = Color.LightPink;
                            int CountVal = Convert.ToInt32(TBCount_20.Text); decimal CurCountVal = Convert.ToDecimal(txtEndOfDay.Text); 
                            for (int i = 0; i < CountVal; i++)
                            {
                                CurCountVal = CurCountVal - 20;
                            }
                            txtEndOfDay.Text = CurCountVal.ToString();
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

                            int CountVal = Convert.ToInt32(TBCount_10.Text); decimal CurCountVal = Convert.ToDecimal(txtEndOfDay.Text); 
                            for (int i = 0; i < CountVal; i++)
                            {
                                CurCountVal = CurCountVal + 10;
                            }
                            txtEndOfDay.Text = CurCountVal.ToString();
                            TBCount_10.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_10.Enabled = false;
                            BtnDecrease_10.Enabled = false;
                            BtnIncrease_10.BackColor = Color.LightSkyBlue;
                            BtnDecrease_10.BackColor = Color.LightPink;
                            int CountVal = Convert.ToInt32(TBCount_10.Text); decimal CurCountVal = Convert.ToDecimal(txtEndOfDay.Text); 
                            for (int i = 0; i < CountVal; i++)
                            {
                                CurCountVal = CurCountVal - 10;
                            }
                            txtEndOfDay.Text = CurCountVal.ToString();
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

                            int CountVal = Convert.ToInt32(TBCount_5.Text); decimal CurCountVal = Convert.ToDecimal(txtEndOfDay.Text); 
                            for (int i = 0; i < CountVal; i++)
                            {
                                CurCountVal = CurCountVal + 5;
                            }
                            txtEndOfDay.Text = CurCountVal.ToString();
                            TBCount_5.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_5.Enabled = false;
                            BtnDecrease_5.Enabled = false;
                            BtnIncrease_5.BackColor = Color.LightSkyBlue;
                            BtnDecrease_5.BackColor = Color.LightPink;
                            int CountVal = Convert.ToInt32(TBCount_5.Text); decimal CurCountVal = Convert.ToDecimal(txtEndOfDay.Text); 
                            for (int i = 0; i < CountVal; i++)
                            {
                                CurCountVal = CurCountVal - 5;
                            }
                            txtEndOfDay.Text = CurCountVal.ToString();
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

                            int CountVal = Convert.ToInt32(TBCount_1.Text); decimal CurCountVal = Convert.ToDecimal(txtEndOfDay.Text); 
                            for (int i = 0; i < CountVal; i++)
                            {
                                CurCountVal = CurCountVal + 1;
                            }
                            txtEndOfDay.Text = CurCountVal.ToString();
                            TBCount_1.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_1.Enabled = false;
                            BtnDecrease_1.Enabled = false;
                            BtnIncrease_1.BackColor = Color.LightSkyBlue;
                            BtnDecrease_1.BackColor = Color.LightPink;
                            int CountVal = Convert.ToInt32(TBCount_1.Text); decimal CurCountVal = Convert.ToDecimal(txtEndOfDay.Text); 
                            for (int i = 0; i < CountVal; i++)
                            {
                                CurCountVal = CurCountVal - 1;
                            }
                            txtEndOfDay.Text = CurCountVal.ToString();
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

                            int CountVal = Convert.ToInt32(TBCount_Quarter.Text); decimal CurCountVal = Convert.ToDecimal(txtEndOfDay.Text); decimal Amt = Convert.ToDecimal(0.25); 
                            for (int i = 0; i < CountVal; i++)
                            {
                                CurCountVal = CurCountVal + Amt;
                            }
                            txtEndOfDay.Text = CurCountVal.ToString();
                            TBCount_Quarter.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Quarter.Enabled = false;
                            BtnDecrease_Quarter.Enabled = false;
                            BtnIncrease_Quarter.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Quarter.BackColor = Color.LightPink;
                            int CountVal = Convert.ToInt32(TBCount_Quarter.Text); decimal CurCountVal = Convert.ToDecimal(txtEndOfDay.Text); decimal Amt = Convert.ToDecimal(0.25); 
                            for (int i = 0; i < CountVal; i++)
                            {
                                CurCountVal = CurCountVal - Amt;
                            }
                            txtEndOfDay.Text = CurCountVal.ToString();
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

                            // Convert.ToDecimal turns the double 0.1 into exactly 0.1m, so
                            // repeated additions stay exact: a typed count of 7 adds 0.7.
                            int CountVal = Convert.ToInt32(TBCount_Dime.Text); decimal CurCountVal = Convert.ToDecimal(txtEndOfDay.Text); decimal Amt = Convert.ToDecimal(0.1); 
                            for (int i = 0; i < CountVal; i++)
                            {
                                CurCountVal = CurCountVal + Amt;
                            }
                            txtEndOfDay.Text = CurCountVal.ToString();
                            TBCount_Dime.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Dime.Enabled = false;
                            BtnDecrease_Dime.Enabled = false;
                            BtnIncrease_Dime.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Dime.BackColor = Color.LightPink;
                            int CountVal = Convert.ToInt32(TBCount_Dime.Text); decimal CurCountVal = Convert.ToDecimal(txtEndOfDay.Text); decimal Amt = Convert.ToDecimal(0.1); 
                            for (int i = 0; i < CountVal; i++)
                            {
                                CurCountVal = CurCountVal - Amt;
                            }
                            txtEndOfDay.Text = CurCountVal.ToString();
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

                            int CountVal = Convert.ToInt32(TBCount_Nickle.Text); decimal CurCountVal = Convert.ToDecimal(txtEndOfDay.Text); decimal Amt = Convert.ToDecimal(0.05); 
                            for (int i = 0; i < CountVal; i++)
                            {
                                CurCountVal = CurCountVal + Amt;
                            }
                            txtEndOfDay.Text = CurCountVal.ToString();
                            TBCount_Nickle.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Nickle.Enabled = false;
                            BtnDecrease_Nickle.Enabled = false;
                            BtnIncrease_Nickle.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Nickle.BackColor = Color.LightPink;
                            int CountVal = Convert.ToInt32(TBCount_Nickle.Text); decimal CurCountVal = Convert.ToDecimal(txtEndOfDay.Text); decimal Amt = Convert.ToDecimal(0.05); 
                            for (int i = 0; i < CountVal; i++)
                            {
                                CurCountVal = CurCountVal - Amt;
                            }
                            txtEndOfDay.Text = CurCountVal.ToString();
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

                            int CountVal = Convert.ToInt32(TBCount_Penny.Text); decimal CurCountVal = Convert.ToDecimal(txtEndOfDay.Text); decimal Amt = Convert.ToDecimal(0.01); 
                            for (int i = 0; i < CountVal; i++)
                            {
                                CurCountVal = CurCountVal + Amt;
                            }
                            txtEndOfDay.Text = CurCountVal.ToString();
                            TBCount_Penny.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Penny.Enabled = false;
                            BtnDecrease_Penny.Enabled = false;
                            BtnIncrease_Penny.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Penny.BackColor = Color.LightPink;
                            int CountVal = Convert.ToInt32(TBCount_Penny.Text); decimal CurCountVal = Convert.ToDecimal(txtEndOfDay.Text); decimal Amt = Convert.ToDecimal(0.01); 
                            for (int i = 0; i < CountVal; i++)
                            {
                                CurCountVal = CurCountVal - Amt;
                            }
                            txtEndOfDay.Text = CurCountVal.ToString();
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
        /// <summary>
        /// Wired to the form's Load event in the designer. It does nothing, so the form opens with
        /// the designer's values.
        /// </summary>
        private void EndOfDay_Load(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Key filter attached in the designer to txtEndOfDay only.
        /// </summary>
        private void TBKeyPress(object sender, KeyPressEventArgs e)
        {
            // Setting Handled drops the key. Digits and control keys such as Backspace get
            // through, while a decimal point, minus sign or letter is dropped, so only whole
            // numbers could be typed.
            e.Handled = !char.IsDigit(e.KeyChar) && !char.IsControl(e.KeyChar);
        }

        /// <summary>
        /// The close image closes the form without saving, and the counts on screen are discarded.
        /// </summary>
        private void pictureBox1_Click(object sender, EventArgs e)
        {
            this.Close();
        }
    }
}
