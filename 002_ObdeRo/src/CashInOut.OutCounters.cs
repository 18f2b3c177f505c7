/*
 * Tracks cash counted out by denomination, one button tap at a time, for notes of 100, 50, 20, 10,
 * 5 and 1 and for quarter, dime, nickel and penny coins. Both handlers read the removed total and
 * the remaining total back from their text boxes on every tap, so the boxes, not the fields, carry
 * the state from one tap to the next. Each handler then uses the tapped button's Name to pick the
 * denomination, reads that denomination's count box, moves the face value between the two totals,
 * and writes all three boxes back. The fields TotalCashInHandOut, TotalCashInHandFullOut and
 * CurrCounterOut are shared scratch values that both handlers overwrite, and InOutMode gates only
 * the increase path. Any exception is caught and its message is passed to
 * AlnorexGlobleMth.ShowAlertBox with the title "Error".
 */
using System;
using System.Windows.Forms;
using System.Data.SqlClient;
using ObdeRo.App_Code;
using Microsoft.ApplicationBlocks.Data;


namespace ObdeRo
{
    public partial class CashInOut : Form
	{
        /// <summary>
        /// Adds one of the tapped denomination: its count rises by one, the removed total rises by
        /// the face value and the remaining total falls by it. The sender is cast to Button, and
        /// the button's Name must match one of the case labels exactly for anything to change.
        /// </summary>
        private void CounterOut_Increament(object sender, EventArgs e)
        {
            try
            {
                // Only text exactly equal to "\r\n" is read as zero. Any other text goes to
                // Convert.ToDecimal, which uses the current culture and throws on empty or
                // non-numeric text, so the catch at the end handles it.
                TotalCashInHandOut = ((TBUpdationAmtOut.Text == "\r\n" ? 0 : Convert.ToDecimal(TBUpdationAmtOut.Text)));
                // The remaining total is parsed the same way from its own box, so both totals
                // start each tap from what the user currently sees, including any hand edits.
                TotalCashInHandFullOut = ((TBUpdatedAmt.Text == "\r\n" ? 0 : Convert.ToDecimal(TBUpdatedAmt.Text)));
                // A sender that is not a Button throws InvalidCastException here, after both
                // totals have already been assigned, and the catch reports it.
                Button button = (Button)sender;
                string name = button.Name;
                // A Name that matches no case falls through the switch. Nothing is written back in
                // that case, and the boxes keep their text.
                switch (name)
                {
                    case "BtnIncreaseOut_100":
                        // An empty count box counts as zero. Any other text must parse as an
                        // Int32, otherwise Convert.ToInt32 throws before either total changes.
                        if (TBCountOut_100.Text != "")
                        {
                            CurrCounterOut = Convert.ToInt32(TBCountOut_100.Text);
                        }
                        else
                        {
                            CurrCounterOut = 0;
                        }
                        // Only the four listed modes change anything. For any other InOutMode
                        // value the tap reads the boxes and then leaves every box as it was.
                        if (InOutMode == "Reserve" || InOutMode == "Safe")
                        {
                            // Example: with 0 removed and 500 remaining, one tap gives 100 removed
                            // and 400 remaining, and the count goes from empty to 1.
                            TotalCashInHandOut += 100m;
                            TotalCashInHandFullOut -= 100m;
                            // CurrCounterOut is shared by every case and by the decrease handler,
                            // so its value means something only within this tap. It always starts
                            // from the parsed count box.
                            CurrCounterOut++;
                            TBCountOut_100.Text = CurrCounterOut.ToString();
                            // Totals are written back with the default decimal ToString, so they
                            // show in the current culture's format and are parsed again from that
                            // text on the next tap.
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        else if (InOutMode == "Register" || InOutMode == "SelfRegister")
                        {
                            // Register and SelfRegister take the same three updates as Reserve and
                            // Safe, so a tap gives the same totals in either group of modes.
                            TotalCashInHandOut += 100m;
                            TotalCashInHandFullOut -= 100m;
                            CurrCounterOut++;
                            TBCountOut_100.Text = CurrCounterOut.ToString();
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        break;
                    // Example: with 100 removed and 400 remaining, a 50 tap gives 150 and 350, and
                    // a count of 2 becomes 3.
                    case "BtnIncreaseOut_50":
                        if (TBCountOut_50.Text != "")
                        {
                            CurrCounterOut = Convert.ToInt32(TBCountOut_50.Text);
                        }
                        else
                        {
                            CurrCounterOut = 0;
                        }
                        if (InOutMode == "Reserve" || InOutMode == "Safe")
                        {
                            // The remaining total is not checked against zero, so tapping past it
                            // drives it negative. For example, 30 remaining becomes -20 after one
                            // 50 tap.
                            TotalCashInHandOut += 50m;
                            TotalCashInHandFullOut -= 50m;
                            CurrCounterOut++;
                            TBCountOut_50.Text = CurrCounterOut.ToString();
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        else if (InOutMode == "Register" || InOutMode == "SelfRegister")
                        {
                            TotalCashInHandOut += 50m;
                            TotalCashInHandFullOut -= 50m;
                            CurrCounterOut++;
                            TBCountOut_50.Text = CurrCounterOut.ToString();
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        break;

                    // Example: with 35.50 removed and 120 remaining, a 20 tap gives 55.50 and 100,
                    // since decimal addition keeps the two places.
                    case "BtnIncreaseOut_20":
                        if (TBCountOut_20.Text != "")
                        {
                            CurrCounterOut = Convert.ToInt32(TBCountOut_20.Text);
                        }
                        else
                        {
                            CurrCounterOut = 0;
                        }
                        if (InOutMode == "Reserve" || InOutMode == "Safe")
                        {
                            TotalCashInHandOut += 20m;
                            TotalCashInHandFullOut -= 20m;
                            CurrCounterOut++;
                            TBCountOut_20.Text = CurrCounterOut.ToString();
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        else if (InOutMode == "Register" || InOutMode == "SelfRegister")
                        {
                            TotalCashInHandOut += 20m;
                            TotalCashInHandFullOut -= 20m;
                            CurrCounterOut++;
                            TBCountOut_20.Text = CurrCounterOut.ToString();
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        break;

                    // Example: with 0 removed and 10 remaining, a 10 tap gives 10 and 0, and the
                    // count becomes 1.
                    case "BtnIncreaseOut_10":
                        if (TBCountOut_10.Text != "")
                        {
                            CurrCounterOut = Convert.ToInt32(TBCountOut_10.Text);
                        }
                        else
                        {
                            CurrCounterOut = 0;
                        }
                        if (InOutMode == "Reserve" || InOutMode == "Safe")
                        {
                            TotalCashInHandOut += 10m;
                            TotalCashInHandFullOut -= 10m;
                            CurrCounterOut++;
                            TBCountOut_10.Text = CurrCounterOut.ToString();
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        else if (InOutMode == "Register" || InOutMode == "SelfRegister")
                        {
                            TotalCashInHandOut += 10m;
                            TotalCashInHandFullOut -= 10m;
                            CurrCounterOut++;
                            TBCountOut_10.Text = CurrCounterOut.ToString();
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        break;

                    // Example: with 10 removed and 90 remaining, a 5 tap gives 15 and 85.
                    case "BtnIncreaseOut_5":
                        if (TBCountOut_5.Text != "")
                        {
                            CurrCounterOut = Convert.ToInt32(TBCountOut_5.Text);
                        }
                        else
                        {
                            CurrCounterOut = 0;
                        }
                        if (InOutMode == "Reserve" || InOutMode == "Safe")
                        {
                            TotalCashInHandOut += 5m;
                            TotalCashInHandFullOut -= 5m;
                            CurrCounterOut++;
                            TBCountOut_5.Text = CurrCounterOut.ToString();
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        else if (InOutMode == "Register" || InOutMode == "SelfRegister")
                        {
                            TotalCashInHandOut += 5m;
                            TotalCashInHandFullOut -= 5m;
                            CurrCounterOut++;
                            TBCountOut_5.Text = CurrCounterOut.ToString();
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        break;

                    // Example: three 1 taps from 0 removed and 10 remaining give 3 and 7, and each
                    // tap re-reads the box the previous tap wrote.
                    case "BtnIncreaseOut_1":
                        if (TBCountOut_1.Text != "")
                        {
                            CurrCounterOut = Convert.ToInt32(TBCountOut_1.Text);
                        }
                        else
                        {
                            CurrCounterOut = 0;
                        }
                        if (InOutMode == "Reserve" || InOutMode == "Safe")
                        {
                            TotalCashInHandOut += 1m;
                            TotalCashInHandFullOut -= 1m;
                            CurrCounterOut++;
                            TBCountOut_1.Text = CurrCounterOut.ToString();
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        else if (InOutMode == "Register" || InOutMode == "SelfRegister")
                        {
                            TotalCashInHandOut += 1m;
                            TotalCashInHandFullOut -= 1m;
                            CurrCounterOut++;
                            TBCountOut_1.Text = CurrCounterOut.ToString();
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        break;

                    // The coin cases add fractional amounts as decimals, so repeated taps stay exact:
                    // ten 0.1 dime taps onto 0 give 1.0, and that text is what the box then shows.
                    case "BtnIncreaseOut_Quarter":
                        // The coin count boxes hold whole numbers of coins, not amounts, so they
                        // are parsed as Int32 just like the note counts.
                        if (TBCountOut_Quarter.Text != "")
                        {
                            CurrCounterOut = Convert.ToInt32(TBCountOut_Quarter.Text);
                        }
                        else
                        {
                            CurrCounterOut = 0;
                        }
                        if (InOutMode == "Reserve" || InOutMode == "Safe")
                        {
                            // A quarter adds 0.25 to the removed amount and takes 0.25 from the
                            // remaining total; four taps from 0 give exactly 1.00.
                            TotalCashInHandOut += 0.25m;
                            TotalCashInHandFullOut -= 0.25m;
                            CurrCounterOut++;
                            TBCountOut_Quarter.Text = CurrCounterOut.ToString();
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        else if (InOutMode == "Register" || InOutMode == "SelfRegister")
                        {
                            TotalCashInHandOut += 0.25m;
                            TotalCashInHandFullOut -= 0.25m;
                            CurrCounterOut++;
                            TBCountOut_Quarter.Text = CurrCounterOut.ToString();
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        break;

                    // Example: with 1.20 removed and 5.00 remaining, a dime tap gives 1.30 and
                    // 4.90.
                    case "BtnIncreaseOut_Dime":
                        if (TBCountOut_Dime.Text != "")
                        {
                            CurrCounterOut = Convert.ToInt32(TBCountOut_Dime.Text);
                        }
                        else
                        {
                            CurrCounterOut = 0;
                        }
                        if (InOutMode == "Reserve" || InOutMode == "Safe")
                        {
                            // A dime is 0.1, held exactly as a decimal, so the shown totals keep
                            // their cents after any number of taps.
                            TotalCashInHandOut += 0.1m;
                            TotalCashInHandFullOut -= 0.1m;
                            CurrCounterOut++;
                            TBCountOut_Dime.Text = CurrCounterOut.ToString();
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        else if (InOutMode == "Register" || InOutMode == "SelfRegister")
                        {
                            TotalCashInHandOut += 0.1m;
                            TotalCashInHandFullOut -= 0.1m;
                            CurrCounterOut++;
                            TBCountOut_Dime.Text = CurrCounterOut.ToString();
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        break;

                    // Example: with 0.95 removed and 1.00 remaining, a nickel tap gives 1.00 and
                    // 0.95.
                    case "BtnIncreaseOut_Nickel":
                        if (TBCountOut_Nickel.Text != "")
                        {
                            CurrCounterOut = Convert.ToInt32(TBCountOut_Nickel.Text);
                        }
                        else
                        {
                            CurrCounterOut = 0;
                        }
                        if (InOutMode == "Reserve" || InOutMode == "Safe")
                        {
                            // A nickel is 0.05 and, like the dime, is held exactly.
                            TotalCashInHandOut += 0.05m;
                            TotalCashInHandFullOut -= 0.05m;
                            CurrCounterOut++;
                            TBCountOut_Nickel.Text = CurrCounterOut.ToString();
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        else if (InOutMode == "Register" || InOutMode == "SelfRegister")
                        {
                            TotalCashInHandOut += 0.05m;
                            TotalCashInHandFullOut -= 0.05m;
                            CurrCounterOut++;
                            TBCountOut_Nickel.Text = CurrCounterOut.ToString();
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        break;

                    // Example: 100 penny taps from 0 removed add up to exactly 1.00, and the
                    // remaining total drops by the same 1.00.
                    case "BtnIncreaseOut_Penny":
                        if (TBCountOut_Penny.Text != "")
                        {
                            CurrCounterOut = Convert.ToInt32(TBCountOut_Penny.Text);
                        }
                        else
                        {
                            CurrCounterOut = 0;
                        }
                        if (InOutMode == "Reserve" || InOutMode == "Safe")
                        {
                            // A penny moves 0.01 between the totals. The scale of the decimal
                            // result, and so the digits shown, follows the operands: 0 plus 0.01
                            // shows as 0.01.
                            TotalCashInHandOut += 0.01m;
                            TotalCashInHandFullOut -= 0.01m;
                            CurrCounterOut++;
                            TBCountOut_Penny.Text = CurrCounterOut.ToString();
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        else if (InOutMode == "Register" || InOutMode == "SelfRegister")
                        {
                            TotalCashInHandOut += 0.01m;
                            TotalCashInHandFullOut -= 0.01m;
                            CurrCounterOut++;
                            TBCountOut_Penny.Text = CurrCounterOut.ToString();
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        // The break after the penny case ends the last denomination. Any Name not
                        // listed above, such as a decrease button, changes nothing in this
                        // handler.
                        break;
                }
            }
            catch (Exception ex)
            {
                // Fields assigned before the failure keep their new values, while the boxes keep
                // their last text. Because the next tap re-reads the boxes, the boxes win.
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }

        /// <summary>
        /// Takes back one of the tapped denomination: the count drops by one and the face value
        /// moves from the removed total to the remaining total. Unlike the increase path, InOutMode
        /// is not checked, so this works in every mode.
        /// </summary>
        private void CounterOut_Decreament(object sender, EventArgs e)
        {
            try
            {
                // The same "\r\n" rule applies: only that exact text reads as zero, and empty or
                // non-numeric text throws into the catch below.
                TotalCashInHandOut = ((TBUpdationAmtOut.Text == "\r\n" ? 0 : Convert.ToDecimal(TBUpdationAmtOut.Text)));
                TotalCashInHandFullOut = ((TBUpdatedAmt.Text == "\r\n" ? 0 : Convert.ToDecimal(TBUpdatedAmt.Text)));
                // The same cast rule applies: a non-Button sender throws after the totals are
                // parsed, and the catch reports it.
                Button button = (Button)sender;
                string name = button.Name;
                // A Name without a case leaves every box as it is. On a matched case all three
                // boxes are rewritten, even when the count was already zero.
                switch (name)
                {
                    // Example: with 200 removed, 300 remaining and a count of 2, one tap gives 100
                    // removed, 400 remaining and a count of 1.
                    case "BtnDecreaseOut_100":
                        if (TBCountOut_100.Text != "")
                        {
                            CurrCounterOut = Convert.ToInt32(TBCountOut_100.Text);
                        }
                        else
                        {
                            CurrCounterOut = 0;
                        }
                        // The removed total shrinks only while it is above zero and the count is
                        // above zero. Once it is at zero the count and remaining total still move,
                        // so with 0 removed, a count of 3 and 50 remaining, a tap gives 0, 150 and
                        // 2.
                        if (TotalCashInHandOut > 0.0m && CurrCounterOut > 0)
                        {
                            TotalCashInHandOut -= 100m;
                        }
                        // The remaining total gets the face value back with every count taken back,
                        // even when an over-count has left it at zero or below.
                        if (CurrCounterOut > 0)
                        {
                            TotalCashInHandFullOut += 100m;
                        }
                        // The count never goes below zero. With an empty or 0 count box, the tap
                        // only rewrites the boxes with the values just parsed.
                        if (CurrCounterOut > 0)
                        {
                            CurrCounterOut--;
                        }
                        // The empty-box case writes back "0", so after a decrease the count box is
                        // never left empty.
                        TBCountOut_100.Text = CurrCounterOut.ToString();
                        TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                        // Rewriting the totals uses the decimal's default ToString, so text typed
                        // with group separators, such as 1,000 in a culture that accepts them,
                        // comes back as 1000.
                        TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        break;

                    // Example: with 150 removed, 350 remaining and a count of 3, a tap gives 100,
                    // 400 and 2.
                    case "BtnDecreaseOut_50":
                        if (TBCountOut_50.Text != "")
                        {
                            CurrCounterOut = Convert.ToInt32(TBCountOut_50.Text);
                        }
                        else
                        {
                            CurrCounterOut = 0;
                        }
                        if (TotalCashInHandOut > 0.0m && CurrCounterOut > 0)
                        {
                            TotalCashInHandOut -= 50m;
                        }
                        if (CurrCounterOut > 0)
                        {
                            TotalCashInHandFullOut += 50m;
                        }
                        if (CurrCounterOut > 0)
                        {
                            CurrCounterOut--;
                        }
                        TBCountOut_50.Text = CurrCounterOut.ToString();
                        TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        break;

                    // Example: with 55.50 removed, 100 remaining and a count of 1, a tap gives
                    // 35.50, 120 and 0.
                    case "BtnDecreaseOut_20":
                        if (TBCountOut_20.Text != "")
                        {
                            CurrCounterOut = Convert.ToInt32(TBCountOut_20.Text);
                        }
                        else
                        {
                            CurrCounterOut = 0;
                        }
                        if (TotalCashInHandOut > 0.0m && CurrCounterOut > 0)
                        {
                            TotalCashInHandOut -= 20m;
                        }
                        if (CurrCounterOut > 0)
                        {
                            TotalCashInHandFullOut += 20m;
                        }
                        if (CurrCounterOut > 0)
                        {
                            CurrCounterOut--;
                        }
                        TBCountOut_20.Text = CurrCounterOut.ToString();
                        TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        break;

                    // Example: with 10 removed, 0 remaining and a count of 1, a tap gives 0
                    // removed, 10 remaining and a count of 0.
                    case "BtnDecreaseOut_10":
                        if (TBCountOut_10.Text != "")
                        {
                            CurrCounterOut = Convert.ToInt32(TBCountOut_10.Text);
                        }
                        else
                        {
                            CurrCounterOut = 0;
                        }
                        if (TotalCashInHandOut > 0.0m && CurrCounterOut > 0)
                        {
                            TotalCashInHandOut -= 10m;
                        }
                        if (CurrCounterOut > 0)
                        {
                            TotalCashInHandFullOut += 10m;
                        }
                        if (CurrCounterOut > 0)
                        {
                            CurrCounterOut--;
                        }
                        TBCountOut_10.Text = CurrCounterOut.ToString();
                        TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        break;

                    // Example: with 15 removed, 85 remaining and a count of 2, a tap gives 10, 90
                    // and 1.
                    case "BtnDecreaseOut_5":
                        if (TBCountOut_5.Text != "")
                        {
                            CurrCounterOut = Convert.ToInt32(TBCountOut_5.Text);
                        }
                        else
                        {
                            CurrCounterOut = 0;
                        }
                        if (TotalCashInHandOut > 0.0m && CurrCounterOut > 0)
                        {
                            TotalCashInHandOut -= 5m;
                        }
                        if (CurrCounterOut > 0)
                        {
                            TotalCashInHandFullOut += 5m;
                        }
                        if (CurrCounterOut > 0)
                        {
                            CurrCounterOut--;
                        }
                        TBCountOut_5.Text = CurrCounterOut.ToString();
                        TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        break;
                    // Example: with 3 removed, 7 remaining and a count of 3, a tap gives 2, 8 and
                    // 2.
                    case "BtnDecreaseOut_1":
                        if (TBCountOut_1.Text != "")
                        {
                            CurrCounterOut = Convert.ToInt32(TBCountOut_1.Text);
                        }
                        else
                        {
                            CurrCounterOut = 0;
                        }
                        if (TotalCashInHandOut > 0.0m && CurrCounterOut > 0)
                        {
                            TotalCashInHandOut -= 1m;
                        }
                        if (CurrCounterOut > 0)
                        {
                            TotalCashInHandFullOut += 1m;
                        }
                        if (CurrCounterOut > 0)
                        {
                            CurrCounterOut--;
                        }
                        TBCountOut_1.Text = CurrCounterOut.ToString();
                        TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        break;

                    // Example: with 1.00 removed, 0 remaining and a count of 4, a quarter tap
                    // gives 0.75, 0.25 and 3.
                    case "BtnDecreaseOut_Quarter":
                        if (TBCountOut_Quarter.Text != "")
                        {
                            CurrCounterOut = Convert.ToInt32(TBCountOut_Quarter.Text);
                        }
                        else
                        {
                            CurrCounterOut = 0;
                        }
                        // The guard compares against 0.0m, so a removed total of 0.10 still allows
                        // a 0.25 step, which leaves it at -0.15.
                        if (TotalCashInHandOut > 0.0m && CurrCounterOut > 0)
                        {
                            TotalCashInHandOut -= 0.25m;
                        }
                        if (CurrCounterOut > 0)
                        {
                            TotalCashInHandFullOut += 0.25m;
                        }
                        if (CurrCounterOut > 0)
                        {
                            CurrCounterOut--;
                        }
                        TBCountOut_Quarter.Text = CurrCounterOut.ToString();
                        TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        break;

                    // Example: with 1.30 removed, 4.90 remaining and a count of 13, a dime tap
                    // gives 1.20, 5.00 and 12.
                    case "BtnDecreaseOut_Dime":
                        if (TBCountOut_Dime.Text != "")
                        {
                            CurrCounterOut = Convert.ToInt32(TBCountOut_Dime.Text);
                        }
                        else
                        {
                            CurrCounterOut = 0;
                        }
                        if (TotalCashInHandOut > 0.0m && CurrCounterOut > 0)
                        {
                            TotalCashInHandOut -= 0.1m;
                        }
                        if (CurrCounterOut > 0)
                        {
                            TotalCashInHandFullOut += 0.1m;
                        }
                        if (CurrCounterOut > 0)
                        {
                            CurrCounterOut--;
                        }
                        TBCountOut_Dime.Text = CurrCounterOut.ToString();
                        TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        break;

                    // Example: with 1.00 removed, 0.95 remaining and a count of 20, a nickel tap
                    // gives 0.95, 1.00 and 19.
                    case "BtnDecreaseOut_Nickel":
                        if (TBCountOut_Nickel.Text != "")
                        {
                            CurrCounterOut = Convert.ToInt32(TBCountOut_Nickel.Text);
                        }
                        else
                        {
                            CurrCounterOut = 0;
                        }
                        if (TotalCashInHandOut > 0.0m && CurrCounterOut > 0)
                        {
                            TotalCashInHandOut -= 0.05m;
                        }
                        if (CurrCounterOut > 0)
                        {
                            TotalCashInHandFullOut += 0.05m;
                        }
                        if (CurrCounterOut > 0)
                        {
                            CurrCounterOut--;
                        }
                        TBCountOut_Nickel.Text = CurrCounterOut.ToString();
                        TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        break;

                    // Example: with 0.02 removed, 9.98 remaining and a count of 2, two penny taps
                    // give 0.01 then 0.00 removed, 10.00 remaining and a count of 0.
                    case "BtnDecreaseOut_Penny":
                        if (TBCountOut_Penny.Text != "")
                        {
                            CurrCounterOut = Convert.ToInt32(TBCountOut_Penny.Text);
                        }
                        else
                        {
                            CurrCounterOut = 0;
                        }
                        if (TotalCashInHandOut > 0.0m && CurrCounterOut > 0)
                        {
                            // Taking pennies back one at a time ends at exactly zero, as the totals
                            // are decimals.
                            TotalCashInHandOut -= 0.01m;
                        }
                        // The remaining total is raised whenever the count is positive,
                        // independent of the removed-total guard above. The two totals move by the
                        // same amount only while the removed total stays above zero.
                        if (CurrCounterOut > 0)
                        {
                            TotalCashInHandFullOut += 0.01m;
                        }
                        if (CurrCounterOut > 0)
                        {
                            CurrCounterOut--;
                        }
                        TBCountOut_Penny.Text = CurrCounterOut.ToString();
                        TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        // The break after the penny case ends the last denomination. An
                        // increase-button Name reaching this handler matches nothing.
                        break;
                }
            }
            catch (Exception ex)
            {
                // As in the increase handler, nothing is rolled back: the boxes keep their text
                // and the next tap starts from them again.
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }
    }
}
