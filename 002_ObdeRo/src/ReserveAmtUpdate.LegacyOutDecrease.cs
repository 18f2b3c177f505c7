/*
 * Handles a press of any outgoing-side decrease button by moving one unit of that button's
 * denomination out of the outgoing total and into the updated total. On each press it reads the
 * outgoing total, the updated total and the chosen denomination's count from their text boxes. It
 * picks the denomination by the button's Name, applies the step, then writes all three values
 * back. Because every press re-reads the boxes, the text boxes carry the state between presses.
 * TotalCashInHandOut, TotalCashInHandFullOut and CurrCounterOut only hold working values during a
 * press, and parse or cast errors end up in a single alert.
 */
#region

using System;
using System.Windows.Forms;

#endregion

namespace ObdeRo
{
    public partial class ReserveAmtUpdate : UserControl
    {
        /// <summary>
        ///     Main Counter Update Form Denomination Count
        /// </summary>
        private void CounterOut_Decreament(object sender, EventArgs e)
        {
            // Every parse and the cast below sit inside this try, so a bad entry stops the press
            // before any box is rewritten.
            try
            {
                // The totals come from the box text, not from earlier field values, so an amount
                // typed straight into either box is used on the next press. An empty box is not
                // "\r\n", so Convert.ToDecimal throws a FormatException and the catch reports it.
                TotalCashInHandOut = TBUpdationAmtOut.Text == "\r\n"
                    ? 0
                    : Convert.ToDecimal(TBUpdationAmtOut.Text);
                // The updated total follows the same rule: only "\r\n" counts as zero, anything
                // else must parse as a decimal.
                TotalCashInHandFullOut = TBUpdatedAmt.Text == "\r\n" ? 0 : Convert.ToDecimal(TBUpdatedAmt.Text);

                // The handler is shared by the decrease buttons. A sender that is not a Button
                // throws InvalidCastException, which the catch below turns into an alert.
                var btnSender = (Button) sender;
                // Dispatch goes by the control's Name string. A button whose Name matches no case
                // changes no box, though the two total fields still hold the values just parsed.
                switch (btnSender.Name)
                {
                    case "BtnDecreaseOut_100":
                        // An empty count box reads as 0. Text that is not a whole number, such as
                        // "2a", throws a FormatException and no box changes.
                        CurrCounterOut = TBCountOut_100.Text == "" ? 0 : Convert.ToInt32(TBCountOut_100.Text);
                        // Both totals move only when the outgoing total is above zero and the count is above zero.
                        // With outgoing 100, updated 500 and count 2, one press gives 0, 600 and
                        // 1.
                        if (TotalCashInHandOut > 0 && CurrCounterOut > 0)
                        {
                            TotalCashInHandOut = TotalCashInHandOut - 100;
                            // The updated total rises in the same step, so the two always move together.
                            TotalCashInHandFullOut = TotalCashInHandFullOut + 100;
                        }
                        // The count has a floor of zero, so a count of 0 stays 0 instead of
                        // becoming -1.
                        if (CurrCounterOut > 0) CurrCounterOut--;
                        // All three boxes are rewritten together, so the next press starts from a
                        // count and totals that match.
                        TBCountOut_100.Text = CurrCounterOut.ToString();
                        TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        break;
                    // The steps are the same as in the 100 case with a step of 50. For example,
                    // outgoing 120, updated 30 and count 3 become 70, 80 and 2.
                    case "BtnDecreaseOut_50":
                        CurrCounterOut = TBCountOut_50.Text == "" ? 0 : Convert.ToInt32(TBCountOut_50.Text);
                        if (TotalCashInHandOut > 0 && CurrCounterOut > 0)
                        {
                            TotalCashInHandOut = TotalCashInHandOut - 50;
                            TotalCashInHandFullOut = TotalCashInHandFullOut + 50;
                        }
                        if (CurrCounterOut > 0) CurrCounterOut--;
                        TBCountOut_50.Text = CurrCounterOut.ToString();
                        TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        break;
                    // Same pattern with 20: outgoing 40, updated 0 and count 2 give 20, 20 and 1.
                    case "BtnDecreaseOut_20":
                        CurrCounterOut = TBCountOut_20.Text == "" ? 0 : Convert.ToInt32(TBCountOut_20.Text);
                        if (TotalCashInHandOut > 0 && CurrCounterOut > 0)
                        {
                            TotalCashInHandOut = TotalCashInHandOut - 20;
                            TotalCashInHandFullOut = TotalCashInHandFullOut + 20;
                        }
                        if (CurrCounterOut > 0) CurrCounterOut--;
                        TBCountOut_20.Text = CurrCounterOut.ToString();
                        TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        break;
                    // Same pattern with 10. An empty count box reads as 0, so neither total moves
                    // and the box shows "0" afterwards.
                    case "BtnDecreaseOut_10":
                        CurrCounterOut = TBCountOut_10.Text == "" ? 0 : Convert.ToInt32(TBCountOut_10.Text);
                        if (TotalCashInHandOut > 0 && CurrCounterOut > 0)
                        {
                            TotalCashInHandOut = TotalCashInHandOut - 10;
                            TotalCashInHandFullOut = TotalCashInHandFullOut + 10;
                        }
                        if (CurrCounterOut > 0) CurrCounterOut--;
                        TBCountOut_10.Text = CurrCounterOut.ToString();
                        TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        break;
                    // Same pattern with 5: outgoing 5, updated 95 and count 1 give 0, 100 and 0.
                    case "BtnDecreaseOut_5":
                        CurrCounterOut = TBCountOut_5.Text == "" ? 0 : Convert.ToInt32(TBCountOut_5.Text);
                        if (TotalCashInHandOut > 0 && CurrCounterOut > 0)
                        {
                            TotalCashInHandOut = TotalCashInHandOut - 5;
                            TotalCashInHandFullOut = TotalCashInHandFullOut + 5;
                        }
                        if (CurrCounterOut > 0) CurrCounterOut--;
                        TBCountOut_5.Text = CurrCounterOut.ToString();
                        TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        break;
                    // Same pattern with 1. This is the smallest whole step before the coin cases.
                    case "BtnDecreaseOut_1":
                        CurrCounterOut = TBCountOut_1.Text == "" ? 0 : Convert.ToInt32(TBCountOut_1.Text);
                        if (TotalCashInHandOut > 0 && CurrCounterOut > 0)
                        {
                            TotalCashInHandOut = TotalCashInHandOut - 1;
                            TotalCashInHandFullOut = TotalCashInHandFullOut + 1;
                        }
                        if (CurrCounterOut > 0) CurrCounterOut--;
                        TBCountOut_1.Text = CurrCounterOut.ToString();
                        TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        break;
                    case "BtnDecreaseOut_Quarter":
                        // Coin values are fractional decimals, so repeated steps leave no rounding
                        // residue. For example, a total of 0.3 minus 0.1 gives exactly 0.2.
                        CurrCounterOut = TBCountOut_Quarter.Text == "" ? 0 : Convert.ToInt32(TBCountOut_Quarter.Text);
                        if (TotalCashInHandOut > 0 && CurrCounterOut > 0)
                        {
                            // Decimal addition keeps the larger scale, so an outgoing total of 1
                            // and an updated total of 2 show as 0.75 and 2.25 after one press.
                            TotalCashInHandOut = TotalCashInHandOut - 0.25m;
                            TotalCashInHandFullOut = TotalCashInHandFullOut + 0.25m;
                        }
                        if (CurrCounterOut > 0) CurrCounterOut--;
                        TBCountOut_Quarter.Text = CurrCounterOut.ToString();
                        TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        break;
                    // Same pattern with 0.1m. Outgoing 0.3 and updated 0.7 give 0.2 and 0.8.
                    case "BtnDecreaseOut_Dime":
                        CurrCounterOut = TBCountOut_Dime.Text == "" ? 0 : Convert.ToInt32(TBCountOut_Dime.Text);
                        if (TotalCashInHandOut > 0 && CurrCounterOut > 0)
                        {
                            TotalCashInHandOut = TotalCashInHandOut - 0.1m;
                            TotalCashInHandFullOut = TotalCashInHandFullOut + 0.1m;
                        }
                        if (CurrCounterOut > 0) CurrCounterOut--;
                        TBCountOut_Dime.Text = CurrCounterOut.ToString();
                        TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        break;
                    // Same pattern with 0.05m. Outgoing 1 becomes 0.95, and updated 4 becomes
                    // 4.05.
                    case "BtnDecreaseOut_Nickel":
                        CurrCounterOut = TBCountOut_Nickel.Text == "" ? 0 : Convert.ToInt32(TBCountOut_Nickel.Text);
                        if (TotalCashInHandOut > 0 && CurrCounterOut > 0)
                        {
                            TotalCashInHandOut = TotalCashInHandOut - 0.05m;
                            TotalCashInHandFullOut = TotalCashInHandFullOut + 0.05m;
                        }
                        if (CurrCounterOut > 0) CurrCounterOut--;
                        TBCountOut_Nickel.Text = CurrCounterOut.ToString();
                        TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        break;
                    // Same pattern with 0.01m, the smallest step of all the cases.
                    case "BtnDecreaseOut_Penny":
                        CurrCounterOut = TBCountOut_Penny.Text == "" ? 0 : Convert.ToInt32(TBCountOut_Penny.Text);
                        if (TotalCashInHandOut > 0 && CurrCounterOut > 0)
                        {
                            // Outgoing 5 minus 0.01m displays as 4.99, and updated 1.00 plus 0.01m
                            // displays as 1.01, because ToString keeps the decimal's scale.
                            TotalCashInHandOut = TotalCashInHandOut - 0.01m;
                            TotalCashInHandFullOut = TotalCashInHandFullOut + 0.01m;
                        }
                        if (CurrCounterOut > 0) CurrCounterOut--;
                        TBCountOut_Penny.Text = CurrCounterOut.ToString();
                        // Decimal parse and display both use the current culture, so the text
                        // written here parses the same way on the next press.
                        TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        break;
                }
            }
            catch (Exception ex)
            {
                // The exception message is shown under the caption "Error" and nothing is
                // rethrown, so later presses still run.
                App_Code.AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }
    }
}
