/*
 * Toggles each note or coin count on a cash in/out form between being edited and being applied to
 * the two running amounts, and checks Out counts against stored counts. A first click on a
 * denomination button locks its count box, turns on its increase and decrease buttons, and adds
 * count times face value to TBUpdationAmtIn and TBUpdatedAmt. A second click undoes that amount,
 * resets the count to "0" and unlocks the box. Both running amounts live only as text in those
 * boxes and are parsed and rewritten on every click. OutCountsWithinMax refreshes the MaxCount
 * fields through SetMaxCounts before comparing the TBCountOut boxes with them.
 */
using System;
using System.Data;
using System.Windows.Forms;
using System.Drawing;

namespace ObdeRo
{
    /// <summary>
    /// Form used to enter in or out the cash for store safe and reserve amounts.
    /// </summary>
    public partial class CashInOut : Form
    {
        /// <summary>
        /// Enables the decrement or incrememnt buttons for each cash type to allow the employee
        /// to change quantity of bills or coins of that type.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void Counter_Enable(object sender, EventArgs e)
        {
            // Any conversion failure in a branch is caught below. Within a branch, the two amount
            // boxes are written only after all three conversions have succeeded.
            try
            {
                // The handler relies on being wired only to buttons. Any other sender throws
                // InvalidCastException, and the catch below reports it.
                Button btn = (Button)sender;
                int ctr;
                decimal subtotal;
                decimal total;
                // The dispatch is on the control's Name, so a button renamed in the designer
                // silently matches no case and the click does nothing.
                switch (btn.Name)
                {

                    case "btn_100":

                        // The Enabled state of the count box is the only toggle flag. While it is
                        // enabled, the count has not been added to the amounts. While it is
                        // disabled, the count is included in them.
                        if (TBCount_100.Enabled == true)
                        {
                            BtnIncrease_100.Enabled = true;
                            BtnDecrease_100.Enabled = true;
                            BtnIncrease_100.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_100.BackColor = Color.LightCoral;

                            // The loop adds the face value once per counted note. For example,
                            // count 3 with TBUpdationAmtIn "0" and TBUpdatedAmt "250" gives 300
                            // and 550. A count of zero or less leaves both amounts unchanged, and
                            // the box is still locked.
                            ctr = Convert.ToInt32(TBCount_100.Text);
                            subtotal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            total = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < ctr; i++)
                            {
                                subtotal = subtotal + 100;
                                total = total + 100;
                            }
                            // Both amounts are rewritten together so they stay in step.
                            // TBUpdatedAmt carries whatever starting value it had, plus the same
                            // delta as TBUpdationAmtIn.
                            TBUpdationAmtIn.Text = subtotal.ToString();
                            TBUpdatedAmt.Text = total.ToString();
                            // Locking the box marks the count as applied. The next click on this
                            // button then takes the undo branch instead of adding the count a
                            // second time.
                            TBCount_100.Enabled = false;
                        }
                        else
                        {

                            // This is the undo branch. The change buttons are turned off and their
                            // colours switch to the paler pair, showing that the count is editable
                            // again.
                            BtnIncrease_100.Enabled = false;
                            BtnDecrease_100.Enabled = false;
                            BtnIncrease_100.BackColor = Color.LightSkyBlue;
                            BtnDecrease_100.BackColor = Color.LightPink;

                            // The count is read again here rather than remembered from the first
                            // click. Whatever the box holds now is what gets subtracted, at the
                            // same face value as before. For example, count 3 takes 300 back off
                            // both amounts.
                            ctr = Convert.ToInt32(TBCount_100.Text);
                            subtotal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            total = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < ctr; i++)
                            {
                                subtotal = subtotal - 100;
                                total = total - 100;
                            }
                            TBUpdationAmtIn.Text = subtotal.ToString();
                            TBUpdatedAmt.Text = total.ToString();
                            // Resetting the count to "0" before unlocking means that applying the
                            // box again straight away adds nothing until a new count is entered.
                            TBCount_100.Text = "0";
                            TBCount_100.Enabled = true;
                        }

                        break;

                    // The 50 case follows the same apply-or-undo toggle as the 100 case. For
                    // example, 4 notes add 200 on the first click and remove 200 on the second.
                    case "btn_50":

                        if (TBCount_50.Enabled == true)
                        {
                            BtnIncrease_50.Enabled = true;
                            BtnDecrease_50.Enabled = true;
                            BtnIncrease_50.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_50.BackColor = Color.LightCoral;

                            // As above, the existing amounts must parse as decimals and the count
                            // as an int, or the catch reports the error and nothing is written
                            // back.
                            ctr = Convert.ToInt32(TBCount_50.Text);
                            subtotal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            total = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < ctr; i++)
                            {
                                subtotal = subtotal + 50;
                                total = total + 50;
                            }
                            TBUpdationAmtIn.Text = subtotal.ToString();
                            TBUpdatedAmt.Text = total.ToString();
                            TBCount_50.Enabled = false;
                        }
                        else
                        {

                            BtnIncrease_50.Enabled = false;
                            BtnDecrease_50.Enabled = false;
                            BtnIncrease_50.BackColor = Color.LightSkyBlue;
                            BtnDecrease_50.BackColor = Color.LightPink;

                            ctr = Convert.ToInt32(TBCount_50.Text);
                            subtotal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            total = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < ctr; i++)
                            {
                                subtotal = subtotal - 50;
                                total = total - 50;
                            }
                            TBUpdationAmtIn.Text = subtotal.ToString();
                            TBUpdatedAmt.Text = total.ToString();
                            TBCount_50.Text = "0";
                            TBCount_50.Enabled = true;
                        }
                        break;

                    // The 20 case uses the same toggle. For example, 6 notes move both amounts by
                    // 120 in either direction.
                    case "btn_20":

                        if (TBCount_20.Enabled == true)
                        {
                            BtnIncrease_20.Enabled = true;
                            BtnDecrease_20.Enabled = true;
                            BtnIncrease_20.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_20.BackColor = Color.LightCoral;

                            ctr = Convert.ToInt32(TBCount_20.Text);
                            subtotal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            total = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < ctr; i++)
                            {
                                subtotal = subtotal + 20;
                                total = total + 20;
                            }
                            TBUpdationAmtIn.Text = subtotal.ToString();
                            TBUpdatedAmt.Text = total.ToString();
                            TBCount_20.Enabled = false;
                        }
                        else
                        {

                            BtnIncrease_20.Enabled = false;
                            BtnDecrease_20.Enabled = false;
                            BtnIncrease_20.BackColor = Color.LightSkyBlue;
                            BtnDecrease_20.BackColor = Color.LightPink;

                            ctr = Convert.ToInt32(TBCount_20.Text);
                            subtotal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            total = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < ctr; i++)
                            {
                                subtotal = subtotal - 20;
                                total = total - 20;
                            }
                            TBUpdationAmtIn.Text = subtotal.ToString();
                            TBUpdatedAmt.Text = total.ToString();
                            TBCount_20.Text = "0";
                            TBCount_20.Enabled = true;
                        }
                        break;

                    // The 10 case uses the same toggle. For example, 2 notes move both amounts by
                    // 20.
                    case "btn_10":

                        if (TBCount_10.Enabled == true)
                        {
                            BtnIncrease_10.Enabled = true;
                            BtnDecrease_10.Enabled = true;
                            BtnIncrease_10.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_10.BackColor = Color.LightCoral;

                            ctr = Convert.ToInt32(TBCount_10.Text);
                            subtotal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            total = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < ctr; i++)
                            {
                                subtotal = subtotal + 10;
                                total = total + 10;
                            }
                            TBUpdationAmtIn.Text = subtotal.ToString();
                            TBUpdatedAmt.Text = total.ToString();
                            TBCount_10.Enabled = false;
                        }
                        else
                        {


                            BtnIncrease_10.Enabled = false;
                            BtnDecrease_10.Enabled = false;
                            BtnIncrease_10.BackColor = Color.LightSkyBlue;
                            BtnDecrease_10.BackColor = Color.LightPink;

                            ctr = Convert.ToInt32(TBCount_10.Text);
                            subtotal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            total = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < ctr; i++)
                            {
                                subtotal = subtotal - 10;
                                total = total - 10;
                            }
                            TBUpdationAmtIn.Text = subtotal.ToString();
                            TBUpdatedAmt.Text = total.ToString();
                            TBCount_10.Text = "0";
                            TBCount_10.Enabled = true;
                        }
                        break;

                    // The 5 case uses the same toggle. For example, 5 notes move both amounts by
                    // 25.
                    case "btn_5":

                        if (TBCount_5.Enabled == true)
                        {
                            BtnIncrease_5.Enabled = true;
                            BtnDecrease_5.Enabled = true;
                            BtnIncrease_5.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_5.BackColor = Color.LightCoral;

                            ctr = Convert.ToInt32(TBCount_5.Text);
                            subtotal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            total = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < ctr; i++)
                            {
                                subtotal = subtotal + 5;
                                total = total + 5;
                            }
                            TBUpdationAmtIn.Text = subtotal.ToString();
                            TBUpdatedAmt.Text = total.ToString();
                            TBCount_5.Enabled = false;
                        }
                        else
                        {

                            BtnIncrease_5.Enabled = false;
                            BtnDecrease_5.Enabled = false;
                            BtnIncrease_5.BackColor = Color.LightSkyBlue;
                            BtnDecrease_5.BackColor = Color.LightPink;

                            ctr = Convert.ToInt32(TBCount_5.Text);
                            subtotal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            total = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < ctr; i++)
                            {
                                subtotal = subtotal - 5;
                                total = total - 5;
                            }
                            TBUpdationAmtIn.Text = subtotal.ToString();
                            TBUpdatedAmt.Text = total.ToString();
                            TBCount_5.Text = "0";
                            TBCount_5.Enabled = true;
                        }
                        break;

                    // The 1 case adds or removes one unit per counted note, so a count of 12 moves
                    // both amounts by exactly 12.
                    case "btn_1":

                        if (TBCount_1.Enabled == true)
                        {
                            BtnIncrease_1.Enabled = true;
                            BtnDecrease_1.Enabled = true;
                            BtnIncrease_1.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_1.BackColor = Color.LightCoral;

                            ctr = Convert.ToInt32(TBCount_1.Text);
                            subtotal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            total = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < ctr; i++)
                            {
                                subtotal = subtotal + 1;
                                total = total + 1;
                            }
                            TBUpdationAmtIn.Text = subtotal.ToString();
                            TBUpdatedAmt.Text = total.ToString();
                            TBCount_1.Enabled = false;
                        }
                        else
                        {

                            BtnIncrease_1.Enabled = false;
                            BtnDecrease_1.Enabled = false;
                            BtnIncrease_1.BackColor = Color.LightSkyBlue;
                            BtnDecrease_1.BackColor = Color.LightPink;

                            ctr = Convert.ToInt32(TBCount_1.Text);
                            subtotal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            total = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < ctr; i++)
                            {
                                subtotal = subtotal - 1;
                                total = total - 1;
                            }
                            TBUpdationAmtIn.Text = subtotal.ToString();
                            TBUpdatedAmt.Text = total.ToString();
                            TBCount_1.Text = "0";
                            TBCount_1.Enabled = true;
                        }
                        break;
                    // The coin cases keep the same toggle but step by a fractional face value.
                    // They rely on decimal arithmetic to keep the cents exact.
                    case "btn_Quarter":

                        if (TBCount_Quarter.Enabled == true)
                        {
                            BtnIncrease_Quarter.Enabled = true;
                            BtnDecrease_Quarter.Enabled = true;
                            BtnIncrease_Quarter.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_Quarter.BackColor = Color.LightCoral;

                            ctr = Convert.ToInt32(TBCount_Quarter.Text);
                            subtotal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            total = Convert.ToDecimal(TBUpdatedAmt.Text);
                            // The double literal 0.25 converts to decimal 0.25 exactly. Starting
                            // from "0", four quarters give 1.00. Because decimal addition keeps
                            // the two-place scale, the box shows "1.00" rather than "1".
                            decimal quarterValue = Convert.ToDecimal(0.25);
                            for (int i = 0; i < ctr; i++)
                            {
                                subtotal = subtotal + quarterValue;
                                total = total + quarterValue;
                            }
                            TBUpdationAmtIn.Text = subtotal.ToString();
                            TBUpdatedAmt.Text = total.ToString();
                            TBCount_Quarter.Enabled = false;
                        }
                        else
                        {

                            BtnIncrease_Quarter.Enabled = false;
                            BtnDecrease_Quarter.Enabled = false;
                            BtnIncrease_Quarter.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Quarter.BackColor = Color.LightPink;

                            // The undo subtracts the same number of quarters that the box now
                            // shows. For example, a count of 7 takes 1.75 back off both amounts.
                            ctr = Convert.ToInt32(TBCount_Quarter.Text);
                            subtotal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            total = Convert.ToDecimal(TBUpdatedAmt.Text);
                            decimal quarterValue = Convert.ToDecimal(0.25);
                            for (int i = 0; i < ctr; i++)
                            {
                                subtotal = subtotal - quarterValue;
                                total = total - quarterValue;
                            }
                            TBUpdationAmtIn.Text = subtotal.ToString();
                            TBUpdatedAmt.Text = total.ToString();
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

                            ctr = Convert.ToInt32(TBCount_Dime.Text);
                            subtotal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            total = Convert.ToDecimal(TBUpdatedAmt.Text);
                            // Convert.ToDecimal on the double 0.1 yields decimal 0.1, so repeated
                            // addition does not drift. For example, 3 dimes added to "0" give
                            // exactly 0.3.
                            decimal DimeValue = Convert.ToDecimal(0.1);
                            for (int i = 0; i < ctr; i++)
                            {
                                subtotal = subtotal + DimeValue;
                                total = total + DimeValue;
                            }
                            TBUpdationAmtIn.Text = subtotal.ToString();
                            TBUpdatedAmt.Text = total.ToString();
                            TBCount_Dime.Enabled = false;
                        }
                        else
                        {

                            BtnIncrease_Dime.Enabled = false;
                            BtnDecrease_Dime.Enabled = false;
                            BtnIncrease_Dime.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Dime.BackColor = Color.LightPink;

                            // Undoing dimes subtracts 0.1 per count. For example, 3 dimes applied
                            // to 10.00 and then undone return the amount to 10.00 exactly.
                            ctr = Convert.ToInt32(TBCount_Dime.Text);
                            subtotal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            total = Convert.ToDecimal(TBUpdatedAmt.Text);
                            decimal DimeValue = Convert.ToDecimal(0.1);
                            for (int i = 0; i < ctr; i++)
                            {
                                subtotal = subtotal - DimeValue;
                                total = total - DimeValue;
                            }
                            TBUpdationAmtIn.Text = subtotal.ToString();
                            TBUpdatedAmt.Text = total.ToString();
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

                            ctr = Convert.ToInt32(TBCount_Nickle.Text);
                            subtotal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            total = Convert.ToDecimal(TBUpdatedAmt.Text);
                            // The nickel step is 0.05. For example, 9 nickels added to "0" give
                            // 0.45.
                            decimal NickleValue = Convert.ToDecimal(0.05);
                            for (int i = 0; i < ctr; i++)
                            {
                                subtotal = subtotal + NickleValue;
                                total = total + NickleValue;
                            }
                            TBUpdationAmtIn.Text = subtotal.ToString();
                            TBUpdatedAmt.Text = total.ToString();
                            TBCount_Nickle.Enabled = false;
                        }
                        else
                        {

                            BtnIncrease_Nickle.Enabled = false;
                            BtnDecrease_Nickle.Enabled = false;
                            BtnIncrease_Nickle.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Nickle.BackColor = Color.LightPink;

                            // Undoing nickels subtracts 0.05 per count, reversing the earlier
                            // addition digit for digit.
                            ctr = Convert.ToInt32(TBCount_Nickle.Text);
                            subtotal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            total = Convert.ToDecimal(TBUpdatedAmt.Text);
                            decimal NickleValue = Convert.ToDecimal(0.05);
                            for (int i = 0; i < ctr; i++)
                            {
                                subtotal = subtotal - NickleValue;
                                total = total - NickleValue;
                            }
                            TBUpdationAmtIn.Text = subtotal.ToString();
                            TBUpdatedAmt.Text = total.ToString();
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

                            ctr = Convert.ToInt32(TBCount_Penny.Text);
                            subtotal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            total = Convert.ToDecimal(TBUpdatedAmt.Text);
                            // The penny step is 0.01, and the loop runs once per penny. For
                            // example, 250 pennies added to "0" give 2.50 after 250 additions.
                            decimal PennyValue = Convert.ToDecimal(0.01);
                            for (int i = 0; i < ctr; i++)
                            {
                                subtotal = subtotal + PennyValue;
                                total = total + PennyValue;
                            }
                            TBUpdationAmtIn.Text = subtotal.ToString();
                            TBUpdatedAmt.Text = total.ToString();
                            TBCount_Penny.Enabled = false;
                        }
                        else
                        {

                            BtnIncrease_Penny.Enabled = false;
                            BtnDecrease_Penny.Enabled = false;
                            BtnIncrease_Penny.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Penny.BackColor = Color.LightPink;

                            // Undoing pennies subtracts 0.01 per count. The loop length equals the
                            // count, so a large count means many iterations.
                            ctr = Convert.ToInt32(TBCount_Penny.Text);
                            subtotal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            total = Convert.ToDecimal(TBUpdatedAmt.Text);
                            decimal PennyValue = Convert.ToDecimal(0.01);
                            for (int i = 0; i < ctr; i++)
                            {
                                subtotal = subtotal - PennyValue;
                                total = total - PennyValue;
                            }
                            TBUpdationAmtIn.Text = subtotal.ToString();
                            TBUpdatedAmt.Text = total.ToString();
                            TBCount_Penny.Text = "0";
                            TBCount_Penny.Enabled = true;
                        }
                        break;
                }
            }
            catch (Exception ex)
            {
                // Errors are shown in an alert titled "Error" with the exception message. The
                // method then returns normally, so the form stays open.
                App_Code.AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }
        #region Methodes
        /// <summary>
        /// Loads the stored count of each note and coin from the table that matches InOutMode,
        /// "ReserveAmt" for Reserve and "SafeAmt" for Safe. It stores them in the MaxCount fields
        /// that OutCountsWithinMax compares against.
        /// </summary>
        private void SetMaxCounts()
        {
            // The query stays empty unless the mode is Reserve or Safe. OutCountsWithinMax only
            // calls this method in those two modes.
            string sQuery="";
            if(InOutMode =="Reserve" )
               sQuery = "SELECT * FROM ReserveAmt";
            else if(InOutMode == "Safe")
               sQuery = "SELECT * FROM SafeAmt";

            // Only the first row is read, so the table is expected to hold a single current-count
            // row.
            DataTable dt = App_Code.SQLCEHelper.GetDTRecord(sQuery);
            if (dt.Rows.Count > 0)
            {
                // Each Curr column goes through ToString and Convert.ToInt32, so it must hold a
                // whole number. A null value becomes an empty string, which Convert.ToInt32
                // rejects with a FormatException.
                MaxCount100 = Convert.ToInt32(dt.Rows[0]["Curr100"].ToString());
                MaxCount50 = Convert.ToInt32(dt.Rows[0]["Curr50"].ToString());
                MaxCount20 = Convert.ToInt32(dt.Rows[0]["Curr20"].ToString());
                MaxCount10 = Convert.ToInt32(dt.Rows[0]["Curr10"].ToString());
                MaxCount5 = Convert.ToInt32(dt.Rows[0]["Curr5"].ToString());
                MaxCount1 = Convert.ToInt32(dt.Rows[0]["Curr1"].ToString());
                MaxCountQuarter = Convert.ToInt32(dt.Rows[0]["CurrQuarter"].ToString());
                MaxCountDime = Convert.ToInt32(dt.Rows[0]["CurrDime"].ToString());
                MaxCountNickel = Convert.ToInt32(dt.Rows[0]["CurrNickel"].ToString());
                MaxCountPenny = Convert.ToInt32(dt.Rows[0]["CurrPenny"].ToString());

            }
            else
            {
                // With no stored row, every limit becomes zero. As a result, any positive Out
                // count then fails OutCountsWithinMax.
                MaxCount100 = 0;
                MaxCount50 = 0;
                MaxCount20 = 0;
                MaxCount10 = 0;
                MaxCount5 = 0;
                MaxCount1 = 0;
                MaxCountQuarter = 0;
                MaxCountDime = 0;
                MaxCountNickel = 0;
                MaxCountPenny = 0;
            }
       }

        /// <summary>
        /// In Safe and Reserve mode, checks every Out count against the stored count of that note
        /// or coin (SetMaxCounts) and names the first one that is over. The register keeps no
        /// note counts, so Register and SelfRegister always pass.
        /// </summary>
        private bool OutCountsWithinMax()
        {
            // Any other mode returns true before the database is read, so no limits apply to it.
            if (InOutMode != "Safe" && InOutMode != "Reserve")
                return true;
            // The limits are reloaded on every call, so the check always compares against the
            // table's current row rather than earlier values.
            SetMaxCounts();
            // The two arrays are matched by index, with limits and boxes in the same order from
            // 100 down to Penny. Adding or reordering a denomination means changing both arrays
            // together.
            int[] max = { MaxCount100, MaxCount50, MaxCount20, MaxCount10, MaxCount5, MaxCount1, MaxCountQuarter, MaxCountDime, MaxCountNickel, MaxCountPenny };
            TextBox[] boxes = { TBCountOut_100, TBCountOut_50, TBCountOut_20, TBCountOut_10, TBCountOut_5, TBCountOut_1, TBCountOut_Quarter, TBCountOut_Dime, TBCountOut_Nickel, TBCountOut_Penny };
            for (int i = 0; i < boxes.Length; i++)
            {
                int count;
                // A failed TryParse leaves count at 0. An empty or non-numeric Out box therefore
                // passes the check instead of raising an error.
                int.TryParse(boxes[i].Text, out count);
                // Only a strictly greater count fails. For example, with 4 stored fifties an Out
                // count of 4 passes and 5 fails.
                if (count > max[i])
                {
                    // Only the first denomination over its limit is reported, and the message
                    // shows that limit but not which note or coin it belongs to.
                    MessageBox.Show("You Can Not Select More then  " + max[i] + "  Because it is Max Quantity which can not be exceeed....");
                    return false;
                }
            }
            return true;
        }
       #endregion
      }
   }
