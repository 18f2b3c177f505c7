/*
 * A Windows Forms dialog for tallying cash by denomination, from hundreds down to pennies. Shared
 * click handlers adjust one denomination's count box and two running-total boxes per click. The
 * handlers keep nothing between clicks: each reads the totals and the clicked denomination's count
 * back from the text boxes, changes them by that denomination's value and writes them back, so the
 * boxes are the state they share. InOutMode is set to "Safe" when the form loads, and any
 * exception raised while reading or parsing is shown in an alert box.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using ObdeRo.App_Code;

namespace ObdeRo
{
    public partial class CashInOut : Form
    {
        /// <summary>
        /// Where the cash goes to or comes from: "Safe", "Reserve", "Register" or "SelfRegister".
        /// Load starts in "Safe"; the From buttons switch it.
        /// </summary>
        private string InOutMode = "";

        /// <summary>
        /// Working copies of the TBUpdationAmtIn and TBUpdatedAmt boxes. Both handlers overwrite
        /// these from the boxes at the start of every click, so a value assigned here directly
        /// lasts only until the next button press.
        /// </summary>
        public decimal TotalCashInHand = 0;
        public decimal TotalCashInHandIn = 0;
        /// <summary>
        /// Scratch value for the clicked denomination's count, reloaded from that denomination's
        /// box on each click. After a click it holds the last clicked denomination's count, not a
        /// sum over all of them.
        /// </summary>
        public int CurrCounter = 0;

        public decimal TotalCashInHandOut = 0;
        public decimal TotalCashInHandFullOut = 0;
        public int CurrCounterOut = 0;

        public CashInOut()
        {
            InitializeComponent();
        }

        private void pictureBoxCloseForm_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        private void CashInOut_Load(object sender, EventArgs e)
        {
            // The mode is set before the reset calls run, and the From Safe button is then painted
            // green with white text so the starting mode shows on screen.
            InOutMode = "Safe";
            ResetInCounter();
            ResetOutCounter();
            ResetBasicDatas();
            btnFromSafe.BackColor = Color.FromArgb(0, 141, 53);
            btnFromSafe.ForeColor = Color.White;
        }

        /// <summary>
        /// One handler serves every increase button, and the clicked button's Name picks the case.
        /// Each case adds the denomination's value to both totals, adds one to that denomination's
        /// count, and writes all three back to their boxes. The writes come last in every case, so
        /// a parse failure earlier in the handler leaves the display as it was.
        /// </summary>
        private void Counter_Increament(object sender, EventArgs e)
        {
            try
            {
                // Only the exact text "\r\n" is read as zero. Any other text goes through
                // Convert.ToDecimal, and text that is not a number throws into the catch below.
                TotalCashInHand = TBUpdationAmtIn.Text == "\r\n" ? 0 : Convert.ToDecimal(TBUpdationAmtIn.Text);
                TotalCashInHandIn = TBUpdatedAmt.Text == "\r\n" ? 0 : Convert.ToDecimal(TBUpdatedAmt.Text);
                // The cast throws if the sender is not a Button, and that is caught too. A button
                // whose Name matches no case still re-reads the two totals but changes no box.
                Button ba = (Button)sender;
                switch (ba.Name)
                {
                    case "BtnIncrease_100":
                        // A blank count box starts at zero. For example, with the box blank and
                        // the totals at 12.50 and 40, a tap gives a count of 1 and totals of
                        // 112.50 and 140.
                        CurrCounter = TBCount_100.Text == "" ? 0 : Convert.ToInt32(TBCount_100.Text);
                        TotalCashInHand += 100;
                        TotalCashInHandIn += 100;
                        CurrCounter += 1;
                        TBCount_100.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnIncrease_50":
                        CurrCounter = TBCount_50.Text == "" ? 0 : Convert.ToInt32(TBCount_50.Text);
                        TotalCashInHand += 50;
                        TotalCashInHandIn += 50;
                        CurrCounter += 1;
                        TBCount_50.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnIncrease_20":
                        CurrCounter = TBCount_20.Text == "" ? 0 : Convert.ToInt32(TBCount_20.Text);
                        TotalCashInHand += 20;
                        TotalCashInHandIn += 20;
                        CurrCounter += 1;
                        TBCount_20.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnIncrease_10":
                        CurrCounter = TBCount_10.Text == "" ? 0 : Convert.ToInt32(TBCount_10.Text);
                        TotalCashInHand += 10;
                        TotalCashInHandIn += 10;
                        CurrCounter += 1;
                        TBCount_10.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnIncrease_5":
                        CurrCounter = TBCount_5.Text == "" ? 0 : Convert.ToInt32(TBCount_5.Text);
                        TotalCashInHand += 5;
                        TotalCashInHandIn += 5;
                        CurrCounter += 1;
                        TBCount_5.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnIncrease_1":
                        CurrCounter = TBCount_1.Text == "" ? 0 : Convert.ToInt32(TBCount_1.Text);
                        TotalCashInHand += 1;
                        TotalCashInHandIn += 1;
                        CurrCounter += 1;
                        TBCount_1.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnIncrease_Quarter":
                        CurrCounter = TBCount_Quarter.Text == "" ? 0 : Convert.ToInt32(TBCount_Quarter.Text);
                        // Coin values are added as decimals. For example, two quarter taps from 0
                        // give 0.25 and then 0.50, shown through ToString.
                        TotalCashInHand += .25m;
                        TotalCashInHandIn += .25m;
                        CurrCounter += 1;
                        TBCount_Quarter.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnIncrease_Dime":
                        CurrCounter = TBCount_Dime.Text == "" ? 0 : Convert.ToInt32(TBCount_Dime.Text);
                        TotalCashInHand += .10m;
                        TotalCashInHandIn += .10m;
                        CurrCounter += 1;
                        TBCount_Dime.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnIncrease_Nickle":
                        CurrCounter = TBCount_Nickle.Text == "" ? 0 : Convert.ToInt32(TBCount_Nickle.Text);
                        TotalCashInHand += .05m;
                        TotalCashInHandIn += .05m;
                        CurrCounter += 1;
                        TBCount_Nickle.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnIncrease_Penny":
                        CurrCounter = TBCount_Penny.Text == "" ? 0 : Convert.ToInt32(TBCount_Penny.Text);
                        TotalCashInHand += .01m;
                        TotalCashInHandIn += .01m;
                        CurrCounter += 1;
                        TBCount_Penny.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                }
            }
            catch (Exception ex)
            {
                // Reports the exception's message instead of letting it escape the click event.
                // Because no box is written before the parsing finishes, the form keeps its
                // previous figures.
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message.ToString());
            }
        }

        /// <summary>
        /// Mirror of Counter_Increament for the decrease buttons. Each case subtracts the
        /// denomination from both totals and one from its count, but each step is guarded on its
        /// own, so the counts never go below zero.
        /// </summary>
        private void Counter_Decreament(object sender, EventArgs e)
        {
            try
            {
                // Same reading rule as the increase handler: only the exact text "\r\n" counts as
                // zero, and anything else must parse as a decimal or the catch takes over.
                TotalCashInHand = TBUpdationAmtIn.Text == "\r\n" ? 0 : Convert.ToDecimal(TBUpdationAmtIn.Text);
                TotalCashInHandIn = TBUpdatedAmt.Text == "\r\n" ? 0 : Convert.ToDecimal(TBUpdatedAmt.Text);
                Button ba = (Button)sender;
                switch (ba.Name)
                {
                    case "BtnDecrease_100":
                        CurrCounter = TBCount_100.Text == "" ? 0 : Convert.ToInt32(TBCount_100.Text);
                        // The two totals are checked separately, and each is reduced only when it
                        // is above zero and this denomination's count is above zero. For example,
                        // with a count of 2 and both totals at 200, a tap leaves 100, 100 and a
                        // count of 1. With a count of 0, both totals stay unchanged.
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 100;
                        if (TotalCashInHandIn > 0 && CurrCounter > 0)
                            TotalCashInHandIn -= 100;
                        // Keeps the count at zero or above. A tap on a count of 0 writes "0" back,
                        // so the box text becomes "0" even if it was blank.
                        if (CurrCounter > 0)
                            CurrCounter -= 1;
                        TBCount_100.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();

                        break;
                    case "BtnDecrease_50":
                        CurrCounter = TBCount_50.Text == "" ? 0 : Convert.ToInt32(TBCount_50.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 50;
                        if (TotalCashInHandIn > 0 && CurrCounter > 0)
                            TotalCashInHandIn -= 50;
                        if (CurrCounter > 0)
                            CurrCounter -= 1;
                        TBCount_50.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnDecrease_20":
                        CurrCounter = TBCount_20.Text == "" ? 0 : Convert.ToInt32(TBCount_20.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 20;
                        if (TotalCashInHandIn > 0 && CurrCounter > 0)
                            TotalCashInHandIn -= 20;
                        if (CurrCounter > 0)
                            CurrCounter -= 1;
                        TBCount_20.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnDecrease_10":
                        CurrCounter = TBCount_10.Text == "" ? 0 : Convert.ToInt32(TBCount_10.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 10;
                        if (TotalCashInHandIn > 0 && CurrCounter > 0)
                            TotalCashInHandIn -= 10;
                        if (CurrCounter > 0)
                            CurrCounter -= 1;
                        TBCount_10.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnDecrease_5":
                        CurrCounter = TBCount_5.Text == "" ? 0 : Convert.ToInt32(TBCount_5.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 5;
                        if (TotalCashInHandIn > 0 && CurrCounter > 0)
                            TotalCashInHandIn -= 5;
                        if (CurrCounter > 0)
                            CurrCounter -= 1;
                        TBCount_5.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnDecrease_1":
                        CurrCounter = TBCount_1.Text == "" ? 0 : Convert.ToInt32(TBCount_1.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 1;
                        if (TotalCashInHandIn > 0 && CurrCounter > 0)
                            TotalCashInHandIn -= 1;
                        if (CurrCounter > 0)
                            CurrCounter -= 1;
                        TBCount_1.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnDecrease_Quarter":
                        // Coin cases follow the same guards. For example, with 3 quarters and both
                        // totals at 0.75, a tap leaves 0.50 and 2.
                        CurrCounter = TBCount_Quarter.Text == "" ? 0 : Convert.ToInt32(TBCount_Quarter.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= .25m;
                        if (TotalCashInHandIn > 0 && CurrCounter > 0)
                            TotalCashInHandIn -= .25m;
                        if (CurrCounter > 0)
                            CurrCounter -= 1;
                        TBCount_Quarter.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnDecrease_Dime":
                        CurrCounter = TBCount_Dime.Text == "" ? 0 : Convert.ToInt32(TBCount_Dime.Text);
                        // Decimal arithmetic keeps the larger scale of its operands, so
                        // subtracting .1m from a total read as "5.30" shows "5.20". Subtracting it
                        // from a total read as "5" shows "4.9".
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= .1m;
                        if (TotalCashInHandIn > 0 && CurrCounter > 0)
                            TotalCashInHandIn -= .1m;
                        if (CurrCounter > 0)
                            CurrCounter -= 1;
                        TBCount_Dime.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnDecrease_Nickle":
                        CurrCounter = TBCount_Nickle.Text == "" ? 0 : Convert.ToInt32(TBCount_Nickle.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= .05m;
                        if (TotalCashInHandIn > 0 && CurrCounter > 0)
                            TotalCashInHandIn -= .05m;
                        if (CurrCounter > 0)
                            CurrCounter -= 1;
                        TBCount_Nickle.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnDecrease_Penny":
                        // With the penny count at 1 and a total of 0.01, the guard passes, and the
                        // total becomes 0.00 and the count 0. A further tap changes nothing.
                        CurrCounter = TBCount_Penny.Text == "" ? 0 : Convert.ToInt32(TBCount_Penny.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= .01m;
                        if (TotalCashInHandIn > 0 && CurrCounter > 0)
                            TotalCashInHandIn -= .01m;
                        if (CurrCounter > 0)
                            CurrCounter -= 1;
                        TBCount_Penny.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                }
            }
            catch (Exception ex)
            {
                // Shows the failure in the same alert box as the increase handler, and leaves
                // every box as it was.
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message.ToString());
            }
        }
    }
}
