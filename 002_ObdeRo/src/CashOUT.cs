/*
 * Counts the cash taken out of the register, one row per denomination, and saves the count to the
 * database. Each row has a count box, a + button, a - button and a toggle button, and all ten rows
 * share the same three handlers, which pick the row from the clicked button's Name. The running
 * total lives only as text in txtEndOfDay: every handler parses it, changes it and writes it back,
 * so that text box is the shared state between clicks. Saving goes from btnStartOfDay_Click, which
 * needs a positive displayed total, to InsertCashOut, which writes an EmpCashInOut row, adds the
 * amount to the open shift's and the employee's CashOut columns through SQLCEHelper, and then
 * closes the form.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Data.SqlServerCe;
using ObdeRo.App_Code;
using System.Data;
using System.Linq;
using System.Data.Sql;
using System.Data.SqlClient;

namespace ObdeRo
{
    public partial class CashOUT : Form
    {
        ObdeRoFrontPage ObjObdeRoFront = new ObdeRoFrontPage();
        /// <summary>
        /// Scratch copy of the running total. The + and - handlers load it from txtEndOfDay, change
        /// it and write it back. Counter_Enable changes the text box without touching this field,
        /// so between clicks it can be stale, and the save path reads the text box, not this field.
        /// </summary>
        public decimal TotalCashInHand = 0;
        /// <summary>
        /// Count of the row being clicked, reloaded from that row's box at the start of every + or
        /// - click, so it carries nothing from one click to the next.
        /// </summary>
        public int CurrCounter = 0;
        public CashOUT()
        {
            // The designer starts every count box disabled with text "0" and every +/- button
            // enabled, so each row opens in button-counting mode with a total of zero.
            InitializeComponent();
        }

        /// <summary>
        /// Save button handler. It only gates on the displayed total, and InsertCashOut does all of
        /// the writing and closes the form.
        /// </summary>
        private void btnStartOfDay_Click(object sender, EventArgs e)
        {
            // Any exception here, such as text Convert.ToDecimal cannot parse, goes to the empty
            // catch below, so the click then shows nothing and saves nothing.
            try
            {
                // Only the exact text "\r\n" skips parsing. The designer's starting text "\r\n0"
                // is trimmed to "0" and gives 0, and a total such as "200.75" gives 200.75.
                decimal EndOfDayAmount = txtEndOfDay.Text != "\r\n" && txtEndOfDay.Text != null ? Convert.ToDecimal(txtEndOfDay.Text.Trim()) : Convert.ToDecimal(0);
                // Zero is refused as well as negatives. Counts that sit in a row still in typing
                // mode are not part of this displayed total, so a count entered only by typing
                // leaves it at 0 and the save is refused.
                if (EndOfDayAmount > 0)
                {
                    InsertCashOut();

                }
                else
                {
                    AlnorexGlobleMth.ShowAlertBox("Error", "Count Amount Should not Be Zero Or Negative.");
                }
            }
            catch (Exception ex)
            {
            }

        }

        /// <summary>
        /// Resets the displayed total and all ten count boxes to "0". It does not touch Enabled
        /// states or button colours, so each row stays in whatever mode it was in. The plain "0"
        /// still parses in every handler.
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
        /// Writes one cash-out record and then adds its amount to the open shift and to this
        /// employee's open register row. The insert comes first, and the two updates run only after
        /// it reports success, so a failed insert leaves both register tables untouched.
        /// </summary>
        private void InsertCashOut()
        {
            // Declared outside the try so the catch can tell whether the insert had already
            // succeeded before an exception was raised.
            int CIResult = 0;
            try
            {
                // An empty session value becomes employee 0. Non-numeric text throws, and the
                // catch shows it before anything is written.
                int EmpID = SessionVariables.EmpID.ToString() == "" ? 0 : Convert.ToInt32(SessionVariables.EmpID.ToString());
                int ShiftID = 0, CashOutID = 0;
                decimal ShiftCashOut = 0, EmpCashOut = 0;
                // An empty count box counts as zero. Any other non-numeric text throws, and the
                // catch below shows its message, so nothing is saved.
                decimal Hundred = TBCount_100.Text == "" ? 0 : Convert.ToDecimal(TBCount_100.Text);
                decimal Fifty = TBCount_50.Text == "" ? 0 : Convert.ToDecimal(TBCount_50.Text);
                decimal Twenty = TBCount_20.Text == "" ? 0 : Convert.ToDecimal(TBCount_20.Text);
                decimal Ten = TBCount_10.Text == "" ? 0 : Convert.ToDecimal(TBCount_10.Text);
                decimal Five = TBCount_5.Text == "" ? 0 : Convert.ToDecimal(TBCount_5.Text);
                decimal One = TBCount_1.Text == "" ? 0 : Convert.ToDecimal(TBCount_1.Text);
                // The form has no half-dollar row, so Half is stored as 0 and is not part of the
                // array summed into CashOutAmout.
                decimal Half = Convert.ToDecimal(0);
                decimal Quater = TBCount_Quarter.Text == "" ? 0 : Convert.ToDecimal(TBCount_Quarter.Text);
                decimal Dime = TBCount_Dime.Text == "" ? 0 : Convert.ToDecimal(TBCount_Dime.Text);
                decimal Nickel = TBCount_Nickle.Text == "" ? 0 : Convert.ToDecimal(TBCount_Nickle.Text);
                decimal Penny = TBCount_Penny.Text == "" ? 0 : Convert.ToDecimal(TBCount_Penny.Text);
                // CashOutAmout is the counts at face value, not the text box, so a count still in
                // typing mode is included.
                decimal CashOutAmout = new[] { Hundred, Fifty, Twenty, Ten, Five, One, Quater, Dime, Nickel, Penny }.Select((count, i) => count * CashInHand.Values[i]).Sum();
                // One row is written per save, with CashType 'OUT', FromRegister 0 and ToRegister
                // 1. Date and time are stored as separate strings in MM/dd/yyyy and HH:mm:ss form.
                // Total is CashOutAmout, the sum of the stored counts at face value.
                string CIQry = "INSERT INTO EmpCashInOut (Date,Time,EmpID,CashType,FromRegister,ToRegister,Hundred,Fifty,Twenty,Ten,Five,One,Half,Quater,Dime,Nickel,Penny,Total) VALUES ('" + DateTime.Now.ToString("MM/dd/yyyy") + "','" + DateTime.Now.ToString("HH:mm:ss") + "','" + EmpID + "','OUT','" + 0 + "','" + 1 + "','" + Hundred + "','" + Fifty + "','" + Twenty + "','" + Ten + "','" + Five + "','" + One + "','" + Half + "','" + Quater + "','" + Dime + "','" + Nickel + "','" + Penny + "','" + CashOutAmout + "')";
                // The helper's return value is treated as an affected-row count, and only a value
                // above 0 moves on to the register updates.
                CIResult = SQLCEHelper.InsertRecord(CIQry);
                if (CIResult > 0)
                {
                    // Only shifts with CloseStatus '0' are considered. Because of ID DESC, the
                    // newest open shift is row 0 when more than one is open.
                    string Query = "SELECT * FROM ShiftRegister WHERE CloseStatus='0' Order By ID DESC";
                    DataTable Dt = SQLCEHelper.GetDTRecord(Query);
                    // With no open shift, both register updates are skipped, only the EmpCashInOut
                    // row is written, and the success alert below still appears.
                    if (Dt.Rows.Count > 0)
                    {
                        ShiftID = Convert.ToInt32(Dt.Rows[0]["ID"].ToString());
                        // The stored CashOut goes through ToString and Convert.ToDecimal. A null
                        // value turns into an empty string and throws, and the catch then shows
                        // the message and closes the form, because the insert has already
                        // happened.
                        ShiftCashOut = Convert.ToDecimal(Dt.Rows[0]["CashOut"].ToString());
                        // Read-then-add update of the shift's running cash-out. For example, a
                        // stored 500 plus a CashOutAmout of 200.75 is written back as '700.75'.
                        // The sum is computed here, not in SQL.
                        string UpdateQry = "UPDATE ShiftRegister SET CashOut='" + (ShiftCashOut + CashOutAmout) + "' WHERE ID='" + ShiftID + "'";
                        int Result = SQLCEHelper.UpdateRecord(UpdateQry);

                        // A failed shift update only shows an alert. The method goes on to the
                        // employee row and still reports success afterwards.
                        if (!(Result > 0))
                            AlnorexGlobleMth.ShowAlertBox("Error", "Cash Out Details Not Updated For Current Shift");

                        // Matches the open shift found above, this EmpID, and a row not yet
                        // clocked out, with the newest row first if there are several.
                        string REQry = "SELECT * FROM EmployeeRegister Where ShiftID='" + ShiftID + "' AND EmpID='" + EmpID + "' AND ClockOutStatus='0' Order By ID DESC ";
                        DataTable REDt = SQLCEHelper.GetDTRecord(REQry);
                        // With no matching employee row, the employee total is left unchanged and
                        // no message is shown for it.
                        if (REDt.Rows.Count > 0)
                        {
                            CashOutID = Convert.ToInt32(REDt.Rows[0]["ID"].ToString());
                            EmpCashOut = Convert.ToDecimal(REDt.Rows[0]["CashOut"].ToString());
                            // Same read-then-add pattern as the shift update. For example, 120
                            // already recorded plus 200.75 gives '320.75' on the chosen row.
                            string REUpdateQry = "UPDATE EmployeeRegister SET CashOut='" + (EmpCashOut + CashOutAmout) + "' WHERE ID='" + CashOutID + "'";
                            int CashoutResult = SQLCEHelper.UpdateRecord(REUpdateQry);
                            if (!(CashoutResult > 0))
                                AlnorexGlobleMth.ShowAlertBox("Error", "Cash Out Details Not Updated For Current Employee");
                        }
                    }

                    // Shown after any successful insert, whatever the two register updates
                    // returned, since their failures have already raised their own alerts.
                    AlnorexGlobleMth.ShowAlertBox("Success", "Cash Out Details Save Successfully");
                    // Closing right after a successful insert means the same counts cannot be
                    // saved a second time from this form.
                    this.Close();

                }
                else
                {
                    AlnorexGlobleMth.ShowAlertBox("Error", "Error Inserting Cash Out Details !");
                }

            }
            catch (Exception ex)
            {
                // Any exception in the sequence ends here with its message shown. Steps already
                // done, such as the insert or the shift update, are not reversed.
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
                // If the insert had gone through before the exception, the form closes as it does
                // on success. Otherwise it stays open with the counts as entered.
                if (CIResult > 0)
                    this.Close();
            }
        }

        /// <summary>
        /// Shared Click handler for all ten + buttons. Each case reads the row's count, adds that
        /// row's denomination to the total, increments the count and writes both back. For example,
        /// a total of 20.25 with a Quarter count of 1 becomes 20.50 with a count of 2.
        /// </summary>
        private void Counter_Increament(object sender, EventArgs e)
        {
            try
            {
                // Only the exact text "\r\n" is read as 0. Otherwise Convert.ToDecimal parses the
                // text, accepts the leading "\r\n" of "\r\n0" as white space, and throws on an
                // empty string, which lands in the catch.
                TotalCashInHand = txtEndOfDay.Text == "\r\n" ? 0 : Convert.ToDecimal(txtEndOfDay.Text);
                // The cast assumes the designer wired this handler only to Buttons, which it does
                // for the ten + buttons.
                Button b = (Button)sender;
                // The cases match the designer's control names as strings, so a renamed button
                // falls through to default and its click changes nothing.
                switch (b.Name)
                {
                    case "BtnIncrease_100":
                        // An empty count box counts as 0. Text that is not an integer throws
                        // before either box is changed.
                        CurrCounter = TBCount_100.Text == "" ? 0 : Convert.ToInt32(TBCount_100.Text);
                        // The running total is kept as a decimal, as in Counter_Enable. For
                        // example, four quarters add 0.25 four times to make 1.00.
                        TotalCashInHand = TotalCashInHand + 100;
                        CurrCounter++;
                        TBCount_100.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_50":
                        CurrCounter = TBCount_50.Text == "" ? 0 : Convert.ToInt32(TBCount_50.Text);
                        TotalCashInHand = TotalCashInHand + 50;
                        CurrCounter++;
                        TBCount_50.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_20":
                        CurrCounter = TBCount_20.Text == "" ? 0 : Convert.ToInt32(TBCount_20.Text);
                        TotalCashInHand = TotalCashInHand + 20;
                        CurrCounter++;
                        TBCount_20.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_10":
                        CurrCounter = TBCount_10.Text == "" ? 0 : Convert.ToInt32(TBCount_10.Text);
                        TotalCashInHand = TotalCashInHand + 10;
                        CurrCounter++;
                        TBCount_10.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_5":
                        CurrCounter = TBCount_5.Text == "" ? 0 : Convert.ToInt32(TBCount_5.Text);
                        TotalCashInHand = TotalCashInHand + 5;
                        CurrCounter++;
                        TBCount_5.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_1":
                        CurrCounter = TBCount_1.Text == "" ? 0 : Convert.ToInt32(TBCount_1.Text);
                        TotalCashInHand = TotalCashInHand + 1;
                        CurrCounter++;
                        TBCount_1.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_Quarter":
                        CurrCounter = TBCount_Quarter.Text == "" ? 0 : Convert.ToInt32(TBCount_Quarter.Text);
                        TotalCashInHand = TotalCashInHand + 0.25m;
                        CurrCounter++;
                        TBCount_Quarter.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_Dime":
                        CurrCounter = TBCount_Dime.Text == "" ? 0 : Convert.ToInt32(TBCount_Dime.Text);
                        TotalCashInHand = TotalCashInHand + 0.1m;
                        CurrCounter++;
                        TBCount_Dime.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_Nickle":
                        CurrCounter = TBCount_Nickle.Text == "" ? 0 : Convert.ToInt32(TBCount_Nickle.Text);
                        TotalCashInHand = TotalCashInHand + 0.05m;
                        CurrCounter++;
                        TBCount_Nickle.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_Penny":
                        CurrCounter = TBCount_Penny.Text == "" ? 0 : Convert.ToInt32(TBCount_Penny.Text);
                        TotalCashInHand = TotalCashInHand + 0.01m;
                        CurrCounter++;
                        TBCount_Penny.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    // Reached only by a sender whose Name matches no case, and nothing is changed.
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
        /// Shared Click handler for all ten - buttons. It mirrors Counter_Increament, but the total
        /// and the count only go down while the count is above zero. For example, a $100 count of 2
        /// with a total of 200.50 becomes a count of 1 and 100.50.
        /// </summary>
        private void Counter_Decreament(object sender, EventArgs e)
        {
            try
            {

                // Same parsing as in Counter_Increament: only exactly "\r\n" reads as 0, and an
                // empty string throws into the catch.
                TotalCashInHand = txtEndOfDay.Text == "\r\n" ? 0 : Convert.ToDecimal(txtEndOfDay.Text);
                Button b = (Button)sender;
                switch (b.Name)
                {
                    case "BtnDecrease_100":
                        CurrCounter = TBCount_100.Text == "" ? 0 : Convert.ToInt32(TBCount_100.Text);
                        // Both conditions must hold. With a count of 0, the total is left as it
                        // is, so pressing - on an empty row only rewrites the same texts.
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand = TotalCashInHand - 100;

                        // The count is floored at 0 and never goes negative through this button.
                        if (CurrCounter > 0)
                            CurrCounter--;
                        // Both boxes are rewritten on every case, even when nothing changed, so
                        // the displayed total takes the decimal's own formatting, for example
                        // "100.50".
                        TBCount_100.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_50":
                        CurrCounter = TBCount_50.Text == "" ? 0 : Convert.ToInt32(TBCount_50.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand = TotalCashInHand - 50;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_50.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_20":
                        CurrCounter = TBCount_20.Text == "" ? 0 : Convert.ToInt32(TBCount_20.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand = TotalCashInHand - 20;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_20.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_10":
                        CurrCounter = TBCount_10.Text == "" ? 0 : Convert.ToInt32(TBCount_10.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand = TotalCashInHand - 10;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_10.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_5":
                        CurrCounter = TBCount_5.Text == "" ? 0 : Convert.ToInt32(TBCount_5.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand = TotalCashInHand - 5;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_5.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_1":
                        CurrCounter = TBCount_1.Text == "" ? 0 : Convert.ToInt32(TBCount_1.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand = TotalCashInHand - 1;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_1.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Quarter":
                        CurrCounter = TBCount_Quarter.Text == "" ? 0 : Convert.ToInt32(TBCount_Quarter.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand = TotalCashInHand - 0.25m;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_Quarter.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Dime":
                        CurrCounter = TBCount_Dime.Text == "" ? 0 : Convert.ToInt32(TBCount_Dime.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand = TotalCashInHand - 0.1m;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_Dime.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Nickle":
                        CurrCounter = TBCount_Nickle.Text == "" ? 0 : Convert.ToInt32(TBCount_Nickle.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand = TotalCashInHand - 0.05m;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_Nickle.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Penny":
                        CurrCounter = TBCount_Penny.Text == "" ? 0 : Convert.ToInt32(TBCount_Penny.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand = TotalCashInHand - 0.01m;
                        if (CurrCounter > 0)
                            CurrCounter--;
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
        /// Toggle for each row between button counting (count box disabled, +/- active) and typed
        /// counting (count box editable, +/- disabled). The displayed total holds only rows in
        /// button mode: leaving typing mode adds the typed count times the denomination, and
        /// entering it subtracts the row and resets its box. For example, a total of 350 with three
        /// $100 notes becomes 50 when btn_100 is clicked, and typing 2 then clicking again gives
        /// 250.
        /// </summary>
        private void Counter_Enable(object sender, EventArgs e)
        {
            try
            {
                Button b = (Button)sender;
                int Count; decimal EndOfDayCount;
                switch (b.Name)
                {
                    case "btn_100":
                        // An enabled count box means the row is in typing mode and its typed count
                        // is not yet in the total, so this branch adds it and switches to button
                        // mode.
                        if (TBCount_100.Enabled)
                        {
                            BtnIncrease_100.Enabled = true;
                            BtnDecrease_100.Enabled = true;
                            BtnIncrease_100.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_100.BackColor = Color.LightCoral;
                            // An empty or non-integer box makes Convert.ToInt32 throw, and the
                            // catch shows the message. A negative count such as -3 makes the loop
                            // run zero times, so nothing is added.
                            Count = Convert.ToInt32(TBCount_100.Text);
                            EndOfDayCount = Convert.ToDecimal(txtEndOfDay.Text);

                            // Repeated addition gives exactly count × 100 in decimal. For example,
                            // a count of 3 adds 300.
                            for (int i = 0; i < Count; i++)
                            {
                                EndOfDayCount = EndOfDayCount + 100;
                            }
                            txtEndOfDay.Text = EndOfDayCount.ToString();
                            // Disabling the box locks the count, so from now on only the +/-
                            // buttons change it and keep the total in step.
                            TBCount_100.Enabled = false;

                        }
                        else
                        {
                            // Entering typing mode: the +/- buttons are disabled and shown in
                            // paler colours so the row cannot be changed both ways at once.
                            BtnIncrease_100.Enabled = false;
                            BtnDecrease_100.Enabled = false;
                            BtnIncrease_100.BackColor = Color.LightSkyBlue;
                            BtnDecrease_100.BackColor = Color.LightPink;
                            // The row's current count is taken back out of the total before the
                            // box is reset, so the total again covers only rows in button mode.
                            Count = Convert.ToInt32(TBCount_100.Text);
                            EndOfDayCount = Convert.ToDecimal(txtEndOfDay.Text);

                            for (int i = 0; i < Count; i++)
                            {
                                EndOfDayCount = EndOfDayCount - 100;
                            }
                            txtEndOfDay.Text = EndOfDayCount.ToString();
                            // Resetting the box to "0" matches the row's contribution, which was
                            // just removed, so a value typed next starts from nothing.
                            TBCount_100.Text = "0";
                            TBCount_100.Enabled = true;
                        }

                        break;
                    case "btn_50":
                        if (TBCount_50.Enabled)
                        {
                            BtnIncrease_50.Enabled = true;
                            BtnDecrease_50.Enabled = true;
                            BtnIncrease_50.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_50.BackColor = Color.LightCoral;
                            Count = Convert.ToInt32(TBCount_50.Text);
                            EndOfDayCount = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Count; i++)
                            {
                                EndOfDayCount = EndOfDayCount + 50;
                            }
                            txtEndOfDay.Text = EndOfDayCount.ToString();
                            TBCount_50.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_50.Enabled = false;
                            BtnDecrease_50.Enabled = false;
                            BtnIncrease_50.BackColor = Color.LightSkyBlue;
                            BtnDecrease_50.BackColor = Color.LightPink;
                            Count = Convert.ToInt32(TBCount_50.Text);
                            EndOfDayCount = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Count; i++)
                            {
                                EndOfDayCount = EndOfDayCount - 50;
                            }
                            txtEndOfDay.Text = EndOfDayCount.ToString();
                            TBCount_50.Text = "0";
                            TBCount_50.Enabled = true;
                        }

                        break;
                    case "btn_20":
                        if (TBCount_20.Enabled)
                        {
                            BtnIncrease_20.Enabled = true;
                            BtnDecrease_20.Enabled = true;
                            BtnIncrease_20.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_20.BackColor = Color.LightCoral;
                            Count = Convert.ToInt32(TBCount_20.Text);
                            EndOfDayCount = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Count; i++)
                            {
                                EndOfDayCount = EndOfDayCount + 20;
                            }
                            txtEndOfDay.Text = EndOfDayCount.ToString();
                            TBCount_20.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_20.Enabled = false;
                            BtnDecrease_20.Enabled = false;
                            BtnIncrease_20.BackColor = Color.LightSkyBlue;
                            BtnDecrease_20.BackColor = Color.LightPink;
                            Count = Convert.ToInt32(TBCount_20.Text);
                            EndOfDayCount = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Count; i++)
                            {
                                EndOfDayCount = EndOfDayCount - 20;
                            }
                            txtEndOfDay.Text = EndOfDayCount.ToString();
                            TBCount_20.Text = "0";
                            TBCount_20.Enabled = true;
                        }

                        break;
                    case "btn_10":
                        if (TBCount_10.Enabled)
                        {
                            BtnIncrease_10.Enabled = true;
                            BtnDecrease_10.Enabled = true;
                            BtnIncrease_10.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_10.BackColor = Color.LightCoral;
                            Count = Convert.ToInt32(TBCount_10.Text);
                            EndOfDayCount = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Count; i++)
                            {
                                EndOfDayCount = EndOfDayCount + 10;
                            }
                            txtEndOfDay.Text = EndOfDayCount.ToString();
                            TBCount_10.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_10.Enabled = false;
                            BtnDecrease_10.Enabled = false;
                            BtnIncrease_10.BackColor = Color.LightSkyBlue;
                            BtnDecrease_10.BackColor = Color.LightPink;
                            Count = Convert.ToInt32(TBCount_10.Text);
                            EndOfDayCount = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Count; i++)
                            {
                                EndOfDayCount = EndOfDayCount - 10;
                            }
                            txtEndOfDay.Text = EndOfDayCount.ToString();
                            TBCount_10.Text = "0";
                            TBCount_10.Enabled = true;
                        }

                        break;
                    case "btn_5":
                        if (TBCount_5.Enabled)
                        {
                            BtnIncrease_5.Enabled = true;
                            BtnDecrease_5.Enabled = true;
                            BtnIncrease_5.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_5.BackColor = Color.LightCoral;
                            Count = Convert.ToInt32(TBCount_5.Text);
                            EndOfDayCount = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Count; i++)
                            {
                                EndOfDayCount = EndOfDayCount + 5;
                            }
                            txtEndOfDay.Text = EndOfDayCount.ToString();
                            TBCount_5.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_5.Enabled = false;
                            BtnDecrease_5.Enabled = false;
                            BtnIncrease_5.BackColor = Color.LightSkyBlue;
                            BtnDecrease_5.BackColor = Color.LightPink;
                            Count = Convert.ToInt32(TBCount_5.Text);
                            EndOfDayCount = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Count; i++)
                            {
                                EndOfDayCount = EndOfDayCount - 5;
                            }

                            txtEndOfDay.Text = EndOfDayCount.ToString();
                            TBCount_5.Text = "0";
                            TBCount_5.Enabled = true;
                        }

                        break;
                    case "btn_1":
                        if (TBCount_1.Enabled)
                        {
                            BtnIncrease_1.Enabled = true;
                            BtnDecrease_1.Enabled = true;
                            BtnIncrease_1.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_1.BackColor = Color.LightCoral;
                            Count = Convert.ToInt32(TBCount_1.Text);
                            EndOfDayCount = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Count; i++)
                            {
                                EndOfDayCount = EndOfDayCount + 1;
                            }
                            txtEndOfDay.Text = EndOfDayCount.ToString();
                            TBCount_1.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_1.Enabled = false;
                            BtnDecrease_1.Enabled = false;
                            BtnIncrease_1.BackColor = Color.LightSkyBlue;
                            BtnDecrease_1.BackColor = Color.LightPink;
                            Count = Convert.ToInt32(TBCount_1.Text);
                            EndOfDayCount = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < Count; i++)
                            {
                                EndOfDayCount = EndOfDayCount - 1;
                            }
                            txtEndOfDay.Text = EndOfDayCount.ToString();
                            TBCount_1.Text = "0";
                            TBCount_1.Enabled = true;
                        }

                        break;
                    case "btn_Quarter":
                        if (TBCount_Quarter.Enabled)
                        {
                            BtnIncrease_Quarter.Enabled = true;
                            BtnDecrease_Quarter.Enabled = true;
                            BtnIncrease_Quarter.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_Quarter.BackColor = Color.LightCoral;
                            Count = Convert.ToInt32(TBCount_Quarter.Text);
                            EndOfDayCount = Convert.ToDecimal(txtEndOfDay.Text);
                            // Convert.ToDecimal of the double 0.25 gives exactly 0.25, as 0.10,
                            // 0.05 and 0.01 do in the other coin cases. For example, a count of 7
                            // quarters adds 1.75.
                            decimal coin1 = Convert.ToDecimal(0.25);
                            for (int i = 0; i < Count; i++)
                            {
                                EndOfDayCount = EndOfDayCount + coin1;
                            }
                            txtEndOfDay.Text = EndOfDayCount.ToString();
                            TBCount_Quarter.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Quarter.Enabled = false;
                            BtnDecrease_Quarter.Enabled = false;
                            BtnIncrease_Quarter.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Quarter.BackColor = Color.LightPink;
                            Count = Convert.ToInt32(TBCount_Quarter.Text);
                            EndOfDayCount = Convert.ToDecimal(txtEndOfDay.Text);
                            decimal coin1 = Convert.ToDecimal(0.25);
                            for (int i = 0; i < Count; i++)
                            {
                                EndOfDayCount = EndOfDayCount - coin1;
                            }
                            txtEndOfDay.Text = EndOfDayCount.ToString();
                            TBCount_Quarter.Text = "0";
                            TBCount_Quarter.Enabled = true;
                        }

                        break;
                    case "btn_Dime":
                        if (TBCount_Dime.Enabled)
                        {
                            BtnIncrease_Dime.Enabled = true;
                            BtnDecrease_Dime.Enabled = true;
                            BtnIncrease_Dime.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_Dime.BackColor = Color.LightCoral;
                            Count = Convert.ToInt32(TBCount_Dime.Text);
                            EndOfDayCount = Convert.ToDecimal(txtEndOfDay.Text);
                            decimal coin2 = Convert.ToDecimal(0.10);
                            for (int i = 0; i < Count; i++)
                            {
                                EndOfDayCount = EndOfDayCount + coin2;
                            }
                            txtEndOfDay.Text = EndOfDayCount.ToString();
                            TBCount_Dime.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Dime.Enabled = false;
                            BtnDecrease_Dime.Enabled = false;
                            BtnIncrease_Dime.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Dime.BackColor = Color.LightPink;
                            Count = Convert.ToInt32(TBCount_Dime.Text);
                            EndOfDayCount = Convert.ToDecimal(txtEndOfDay.Text);
                            decimal coin2 = Convert.ToDecimal(0.10);
                            for (int i = 0; i < Count; i++)
                            {
                                EndOfDayCount = EndOfDayCount - coin2;
                            }
                            txtEndOfDay.Text = EndOfDayCount.ToString();
                            TBCount_Dime.Text = "0";
                            TBCount_Dime.Enabled = true;
                        }

                        break;
                    case "btn_Nickle":
                        if (TBCount_Nickle.Enabled)
                        {
                            BtnIncrease_Nickle.Enabled = true;
                            BtnDecrease_Nickle.Enabled = true;
                            BtnIncrease_Nickle.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_Nickle.BackColor = Color.LightCoral;
                            Count = Convert.ToInt32(TBCount_Nickle.Text);
                            EndOfDayCount = Convert.ToDecimal(txtEndOfDay.Text);
                            decimal coin3 = Convert.ToDecimal(0.05);
                            for (int i = 0; i < Count; i++)
                            {
                                EndOfDayCount = EndOfDayCount + coin3;
                            }
                            txtEndOfDay.Text = EndOfDayCount.ToString();
                            TBCount_Nickle.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Nickle.Enabled = false;
                            BtnDecrease_Nickle.Enabled = false;
                            BtnIncrease_Nickle.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Nickle.BackColor = Color.LightPink;
                            Count = Convert.ToInt32(TBCount_Nickle.Text);
                            EndOfDayCount = Convert.ToDecimal(txtEndOfDay.Text);
                            decimal coin3 = Convert.ToDecimal(0.05);
                            for (int i = 0; i < Count; i++)
                            {
                                EndOfDayCount = EndOfDayCount - coin3;
                            }
                            txtEndOfDay.Text = EndOfDayCount.ToString();
                            TBCount_Nickle.Text = "0";
                            TBCount_Nickle.Enabled = true;
                        }

                        break;
                    case "btn_Penny":
                        if (TBCount_Penny.Enabled)
                        {
                            BtnIncrease_Penny.Enabled = true;
                            BtnDecrease_Penny.Enabled = true;
                            BtnIncrease_Penny.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_Penny.BackColor = Color.LightCoral;
                            Count = Convert.ToInt32(TBCount_Penny.Text);
                            EndOfDayCount = Convert.ToDecimal(txtEndOfDay.Text);
                            decimal coin4 = Convert.ToDecimal(0.01);
                            for (int i = 0; i < Count; i++)
                            {
                                EndOfDayCount = EndOfDayCount + coin4;
                            }
                            txtEndOfDay.Text = EndOfDayCount.ToString();
                            TBCount_Penny.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Penny.Enabled = false;
                            BtnDecrease_Penny.Enabled = false;
                            BtnIncrease_Penny.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Penny.BackColor = Color.LightPink;
                            Count = Convert.ToInt32(TBCount_Penny.Text);
                            EndOfDayCount = Convert.ToDecimal(txtEndOfDay.Text);
                            decimal coin4 = Convert.ToDecimal(0.01);
                            for (int i = 0; i < Count; i++)
                            {
                                EndOfDayCount = EndOfDayCount - coin4;
                            }
                            txtEndOfDay.Text = EndOfDayCount.ToString();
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
                // Parse failures from the count box or from txtEndOfDay end up here and are shown
                // as an alert.
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }

        /// <summary>
        /// Attached to the form's Load event in the designer. It does nothing, so the form shows
        /// the designer's starting values.
        /// </summary>
        private void EndOfDay_Load(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// KeyPress filter attached only to txtEndOfDay, the total box. The count boxes have no
        /// filter, so their text is checked only when a handler parses it.
        /// </summary>
        private void TBKeyPress(object sender, KeyPressEventArgs e)
        {
            // Keys that are neither digits nor control characters, such as Backspace, are
            // swallowed, so letters and the decimal point cannot be typed into the total.
            e.Handled = !char.IsDigit(e.KeyChar) && !char.IsControl(e.KeyChar);
        }

        /// <summary>
        /// The close image on the form shuts it without saving, and every count entered on it is
        /// discarded.
        /// </summary>
        private void pictureBox1_Click(object sender, EventArgs e)
        {
            this.Close();
        }
    }
}
