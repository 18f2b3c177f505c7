using System;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Windows.Forms;
using ObdeRo.App_Code;

namespace ObdeRo
{
    public partial class ReserveAmtUpdate : UserControl
    {

#if LEGACY_RESERVE_UI // repeats a member of ReserveAmtUpdate.cs, which is the copy built
        /// <summary>
        /// Toggles one denomination's count box between editing and locked, and keeps both running
        /// totals in step. Locking adds count times the face value to TBUpdationAmtIn and
        /// TBUpdatedAmt. Unlocking takes the same amount back off and resets the count to "0".
        /// Because a locked box is disabled, its text stays as it was, so the unlock subtracts
        /// exactly what the lock added. The case labels must match the buttons' Name properties
        /// exactly, or the click falls through the switch and changes nothing.
        /// </summary>
        void Counter_Enable(object sender, EventArgs e)
        {
            // A count or total that is not a number makes Convert throw here. The catch below
            // shows the message in an alert. By then the button colours and enabled states above
            // the Convert calls have already been set, but no text box has been written.
            try
            {
                Button btnCount = (Button)sender;
                // The switch uses the sender's Name, so the same handler can be attached to every
                // denomination button.
                switch (btnCount.Name)
                {
                    case "btn_100":
                        // An enabled count box means the count is still being typed, so this click
                        // commits it.
                        if (TBCount_100.Enabled)
                        {
                            BtnIncrease_100.Enabled = true;
                            BtnDecrease_100.Enabled = true;
                            BtnIncrease_100.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_100.BackColor = Color.LightCoral;

                            // The count is read fresh on every click. An empty box makes
                            // Convert.ToInt32 throw, which is why unlocking writes "0" back rather
                            // than clearing the box.
                            Int32 _count = Convert.ToInt32(TBCount_100.Text);
                            Decimal _amountIn = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            Decimal _amountFullOut = Convert.ToDecimal(TBUpdatedAmt.Text);
                            // Repeated addition gives count times face value. For example, a count
                            // of 3 with totals of 250 gives 550. A count of zero or a negative
                            // count skips the loop, so the totals stay unchanged.
                            for (int i = 0; i < _count; i++)
                            {
                                _amountIn = _amountIn + 100;
                                _amountFullOut = _amountFullOut + 100;
                            }
                            TBUpdationAmtIn.Text = _amountIn.ToString();
                            TBUpdatedAmt.Text = _amountFullOut.ToString();
                            // Disabling the box freezes the count that was just added, so the
                            // matching subtraction on the next click uses the same number.
                            TBCount_100.Enabled = false;
                        }
                        else
                        {
                            // The box is locked here, so this click reverses the earlier addition
                            // before editing is allowed again.
                            BtnIncrease_100.Enabled = false;
                            BtnDecrease_100.Enabled = false;
                            BtnIncrease_100.BackColor = Color.LightSkyBlue;
                            BtnDecrease_100.BackColor = Color.LightPink;


                            Int32 _count = Convert.ToInt32(TBCount_100.Text);
                            Decimal _amountIn = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            Decimal _amountFullOut = Convert.ToDecimal(TBUpdatedAmt.Text);
                            // Repeated subtraction of the same face value exactly undoes the loop
                            // in the locking branch. For example, a count of 3 with totals of 550
                            // goes back to 250.
                            for (int i = 0; i < _count; i++)
                            {
                                _amountIn = _amountIn - 100;
                                _amountFullOut = _amountFullOut - 100;
                            }
                            TBUpdationAmtIn.Text = _amountIn.ToString();
                            TBUpdatedAmt.Text = _amountFullOut.ToString();
                            // Resetting to "0" means that locking again without typing adds
                            // nothing. It also keeps the box parseable by Convert.ToInt32.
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
                            Int32 _count = Convert.ToInt32(TBCount_50.Text);
                            Decimal _amountIn = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            Decimal _amountFullOut = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < _count; i++)
                            {
                                _amountIn = _amountIn + 50;
                                _amountFullOut = _amountFullOut + 50;
                            }
                            TBUpdationAmtIn.Text = _amountIn.ToString();
                            TBUpdatedAmt.Text = _amountFullOut.ToString();
                            TBCount_50.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_50.Enabled = false;
                            BtnDecrease_50.Enabled = false;
                            BtnIncrease_50.BackColor = Color.LightSkyBlue;
                            BtnDecrease_50.BackColor = Color.LightPink;

                            Int32 _count = Convert.ToInt32(TBCount_50.Text);
                            Decimal _amountIn = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            Decimal _amountFullOut = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < _count; i++)
                            {
                                _amountIn = _amountIn - 50;
                                _amountFullOut = _amountFullOut - 50;
                            }
                            TBUpdationAmtIn.Text = _amountIn.ToString();
                            TBUpdatedAmt.Text = _amountFullOut.ToString();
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
                            Int32 _count = Convert.ToInt32(TBCount_20.Text);
                            Decimal _amountIn = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            Decimal _amountFullOut = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < _count; i++)
                            {
                                _amountIn = _amountIn + 20;
                                _amountFullOut = _amountFullOut + 20;
                            }
                            TBUpdationAmtIn.Text = _amountIn.ToString();
                            TBUpdatedAmt.Text = _amountFullOut.ToString();
                            TBCount_20.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_20.Enabled = false;
                            BtnDecrease_20.Enabled = false;
                            BtnIncrease_20.BackColor = Color.LightSkyBlue;
                            BtnDecrease_20.BackColor = Color.LightPink;


                            Int32 _count = Convert.ToInt32(TBCount_20.Text);
                            Decimal _amountIn = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            Decimal _amountFullOut = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < _count; i++)
                            {
                                _amountIn = _amountIn - 20;
                                _amountFullOut = _amountFullOut - 20;
                            }
                            TBUpdationAmtIn.Text = _amountIn.ToString();
                            TBUpdatedAmt.Text = _amountFullOut.ToString();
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

                            Int32 _count = Convert.ToInt32(TBCount_10.Text);
                            Decimal _amountIn = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            Decimal _amountFullOut = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < _count; i++)
                            {
                                _amountIn = _amountIn + 10;
                                _amountFullOut = _amountFullOut + 10;
                            }
                            TBUpdationAmtIn.Text = _amountIn.ToString();
                            TBUpdatedAmt.Text = _amountFullOut.ToString();
                            TBCount_10.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_10.Enabled = false;
                            BtnDecrease_10.Enabled = false;
                            BtnIncrease_10.BackColor = Color.LightSkyBlue;
                            BtnDecrease_10.BackColor = Color.LightPink;


                            Int32 _count = Convert.ToInt32(TBCount_10.Text);
                            Decimal _amountIn = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            Decimal _amountFullOut = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < _count; i++)
                            {
                                _amountIn = _amountIn - 10;
                                _amountFullOut = _amountFullOut - 10;
                            }
                            TBUpdationAmtIn.Text = _amountIn.ToString();
                            TBUpdatedAmt.Text = _amountFullOut.ToString();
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

                            Int32 _count = Convert.ToInt32(TBCount_5.Text);
                            Decimal _amountIn = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            Decimal _amountFullOut = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < _count; i++)
                            {
                                _amountIn = _amountIn + 5;
                                _amountFullOut = _amountFullOut + 5;
                            }
                            TBUpdationAmtIn.Text = _amountIn.ToString();
                            TBUpdatedAmt.Text = _amountFullOut.ToString();
                            TBCount_5.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_5.Enabled = false;
                            BtnDecrease_5.Enabled = false;
                            BtnIncrease_5.BackColor = Color.LightSkyBlue;
                            BtnDecrease_5.BackColor = Color.LightPink;


                            Int32 _count = Convert.ToInt32(TBCount_5.Text);
                            Decimal _amountIn = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            Decimal _amountFullOut = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < _count; i++)
                            {
                                _amountIn = _amountIn - 5;
                                _amountFullOut = _amountFullOut - 5;
                            }
                            TBUpdationAmtIn.Text = _amountIn.ToString();
                            TBUpdatedAmt.Text = _amountFullOut.ToString();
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

                            Int32 _count = Convert.ToInt32(TBCount_1.Text);
                            Decimal _amountIn = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            Decimal _amountFullOut = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < _count; i++)
                            {
                                _amountIn = _amountIn + 1;
                                _amountFullOut = _amountFullOut + 1;
                            }
                            TBUpdationAmtIn.Text = _amountIn.ToString();
                            TBUpdatedAmt.Text = _amountFullOut.ToString();
                            TBCount_1.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_1.Enabled = false;
                            BtnDecrease_1.Enabled = false;
                            BtnIncrease_1.BackColor = Color.LightSkyBlue;
                            BtnDecrease_1.BackColor = Color.LightPink;


                            Int32 _count = Convert.ToInt32(TBCount_1.Text);
                            Decimal _amountIn = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            Decimal _amountFullOut = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < _count; i++)
                            {
                                _amountIn = _amountIn - 1;
                                _amountFullOut = _amountFullOut - 1;
                            }
                            TBUpdationAmtIn.Text = _amountIn.ToString();
                            TBUpdatedAmt.Text = _amountFullOut.ToString();
                            TBCount_1.Text = "0";
                            TBCount_1.Enabled = true;
                        }
                        break;

                    // Coin cases follow the same pattern, but the face value is held in a Decimal.
                    // Adding it a count number of times gives an exact sum in decimal. For
                    // example, 7 quarters add 1.75.
                    case "btn_Quarter":
                        if (TBCount_Quarter.Enabled)
                        {
                            BtnIncrease_Quarter.Enabled = true;
                            BtnDecrease_Quarter.Enabled = true;
                            BtnIncrease_Quarter.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_Quarter.BackColor = Color.LightCoral;

                            Int32 _count = Convert.ToInt32(TBCount_Quarter.Text);
                            Decimal _amountIn = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            Decimal _amountFullOut = Convert.ToDecimal(TBUpdatedAmt.Text);
                            // Convert.ToDecimal turns the double literal 0.25 into the decimal
                            // 0.25, so the repeated sums stay in decimal arithmetic.
                            Decimal _amountRand = Convert.ToDecimal(0.25);
                            for (int i = 0; i < _count; i++)
                            {
                                _amountIn = _amountIn + _amountRand;
                                _amountFullOut = _amountFullOut + _amountRand;
                            }
                            TBUpdationAmtIn.Text = _amountIn.ToString();
                            TBUpdatedAmt.Text = _amountFullOut.ToString();
                            TBCount_Quarter.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Quarter.Enabled = false;
                            BtnDecrease_Quarter.Enabled = false;
                            BtnIncrease_Quarter.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Quarter.BackColor = Color.LightPink;

                            Int32 _count = Convert.ToInt32(TBCount_Quarter.Text);
                            Decimal _amountIn = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            Decimal _amountFullOut = Convert.ToDecimal(TBUpdatedAmt.Text);
                            // This must be the same value as in the locking branch, or unlocking
                            // would not cancel the amount added.
                            Decimal _amountRand = Convert.ToDecimal(0.25);
                            for (int i = 0; i < _count; i++)
                            {
                                _amountIn = _amountIn - _amountRand;
                                _amountFullOut = _amountFullOut - _amountRand;
                            }
                            TBUpdationAmtIn.Text = _amountIn.ToString();
                            TBUpdatedAmt.Text = _amountFullOut.ToString();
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

                            Int32 _count = Convert.ToInt32(TBCount_Dime.Text);
                            Decimal _amountIn = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            Decimal _amountFullOut = Convert.ToDecimal(TBUpdatedAmt.Text);
                            // 0.10 converted to decimal is 0.1. Four dimes add 0.4 to each total.
                            Decimal _amountRand = Convert.ToDecimal(0.10);
                            for (int i = 0; i < _count; i++)
                            {
                                _amountIn = _amountIn + _amountRand;
                                _amountFullOut = _amountFullOut + _amountRand;
                            }
                            TBUpdationAmtIn.Text = _amountIn.ToString();
                            TBUpdatedAmt.Text = _amountFullOut.ToString();
                            TBCount_Dime.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Dime.Enabled = false;
                            BtnDecrease_Dime.Enabled = false;
                            BtnIncrease_Dime.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Dime.BackColor = Color.LightPink;

                            Int32 _count = Convert.ToInt32(TBCount_Dime.Text);
                            Decimal _amountIn = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            Decimal _amountFullOut = Convert.ToDecimal(TBUpdatedAmt.Text);
                            Decimal _amountRand = Convert.ToDecimal(0.10);
                            for (int i = 0; i < _count; i++)
                            {
                                _amountIn = _amountIn - _amountRand;
                                _amountFullOut = _amountFullOut - _amountRand;
                            }
                            TBUpdationAmtIn.Text = _amountIn.ToString();
                            TBUpdatedAmt.Text = _amountFullOut.ToString();
                            TBCount_Dime.Text = "0";
                            TBCount_Dime.Enabled = true;
                        }
                        break;

                    // This case and its controls use the name Nickle, while the removal handler
                    // below uses Nickel. Each name must match its own button and text box.
                    case "btn_Nickle":
                        if (TBCount_Nickle.Enabled)
                        {
                            BtnIncrease_Nickle.Enabled = true;
                            BtnDecrease_Nickle.Enabled = true;
                            BtnIncrease_Nickle.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_Nickle.BackColor = Color.LightCoral;

                            Int32 _count = Convert.ToInt32(TBCount_Nickle.Text);
                            Decimal _amountIn = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            Decimal _amountFullOut = Convert.ToDecimal(TBUpdatedAmt.Text);
                            // 0.05 per nickel. For example, 20 nickels add 1.00.
                            Decimal _amountRand = Convert.ToDecimal(0.05);
                            for (int i = 0; i < _count; i++)
                            {
                                _amountIn = _amountIn + _amountRand;
                                _amountFullOut = _amountFullOut + _amountRand;

                            }
                            TBUpdationAmtIn.Text = _amountIn.ToString();
                            TBUpdatedAmt.Text = _amountFullOut.ToString();
                            TBCount_Nickle.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Nickle.Enabled = false;
                            BtnDecrease_Nickle.Enabled = false;
                            BtnIncrease_Nickle.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Nickle.BackColor = Color.LightPink;

                            Int32 _count = Convert.ToInt32(TBCount_Nickle.Text);
                            Decimal _amountIn = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            Decimal _amountFullOut = Convert.ToDecimal(TBUpdatedAmt.Text);
                            Decimal _amountRand = Convert.ToDecimal(0.05);
                            for (int i = 0; i < _count; i++)
                            {
                                _amountIn = _amountIn - _amountRand;
                                _amountFullOut = _amountFullOut - _amountRand;

                            }
                            TBUpdationAmtIn.Text = _amountIn.ToString();
                            TBUpdatedAmt.Text = _amountFullOut.ToString();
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

                            Int32 _count = Convert.ToInt32(TBCount_Penny.Text);
                            Decimal _amountIn = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            Decimal _amountFullOut = Convert.ToDecimal(TBUpdatedAmt.Text);
                            // 0.01 per penny. For example, 150 pennies add 1.50.
                            Decimal _amountRand = Convert.ToDecimal(0.01);
                            for (int i = 0; i < _count; i++)
                            {
                                _amountIn = _amountIn + _amountRand;
                                _amountFullOut = _amountFullOut + _amountRand;
                            }
                            TBUpdationAmtIn.Text = _amountIn.ToString();
                            TBUpdatedAmt.Text = _amountFullOut.ToString();
                            TBCount_Penny.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Penny.Enabled = false;
                            BtnDecrease_Penny.Enabled = false;
                            BtnIncrease_Penny.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Penny.BackColor = Color.LightPink;

                            Int32 _count = Convert.ToInt32(TBCount_Penny.Text);
                            Decimal _amountIn = Convert.ToDecimal(TBUpdationAmtIn.Text);
                            Decimal _amountFullOut = Convert.ToDecimal(TBUpdatedAmt.Text);
                            Decimal _amountRand = Convert.ToDecimal(0.01);
                            for (int i = 0; i < _count; i++)
                            {
                                _amountIn = _amountIn - _amountRand;
                                _amountFullOut = _amountFullOut - _amountRand;
                            }
                            TBUpdationAmtIn.Text = _amountIn.ToString();
                            TBUpdatedAmt.Text = _amountFullOut.ToString();
                            TBCount_Penny.Text = "0";
                            TBCount_Penny.Enabled = true;

                        }
                        break;

                }
            }
            catch (Exception _err)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", _err.Message);
            }
        }
#endif

        /// <summary>
        /// Loads the stored quantity of each denomination from ReserveAmt. Removals in
        /// CounterOut_Increament are capped at these quantities. Only the first row is read, so any
        /// further rows have no effect. Call this before any removal button is clicked, or the
        /// limits hold whatever values they had before.
        /// </summary>
        void SetMaxCounts()
        {
            String _sqlMaxCounts = "SELECT * FROM ReserveAmt";
            // A column value that is not numeric makes Convert.ToInt32 throw. There is no try
            // block here, so the exception reaches the caller.
            DataTable _dtMaxCounts = SQLCEHelper.GetDTRecord(_sqlMaxCounts);
            if (_dtMaxCounts.Rows.Count > 0)
            {
                // The column names Curr100 through CurrPenny must match the ReserveAmt schema. A
                // missing column throws an ArgumentException from the DataRow indexer.
                MaxCount100 = Convert.ToInt32(_dtMaxCounts.Rows[0]["Curr100"].ToString());
                MaxCount50 = Convert.ToInt32(_dtMaxCounts.Rows[0]["Curr50"].ToString());
                MaxCount20 = Convert.ToInt32(_dtMaxCounts.Rows[0]["Curr20"].ToString());
                MaxCount10 = Convert.ToInt32(_dtMaxCounts.Rows[0]["Curr10"].ToString());
                MaxCount5 = Convert.ToInt32(_dtMaxCounts.Rows[0]["Curr5"].ToString());
                MaxCount1 = Convert.ToInt32(_dtMaxCounts.Rows[0]["Curr1"].ToString());
                MaxCountQuarter = Convert.ToInt32(_dtMaxCounts.Rows[0]["CurrQuarter"].ToString());
                MaxCountDime = Convert.ToInt32(_dtMaxCounts.Rows[0]["CurrDime"].ToString());
                MaxCountNickel = Convert.ToInt32(_dtMaxCounts.Rows[0]["CurrNickel"].ToString());
                MaxCountPenny = Convert.ToInt32(_dtMaxCounts.Rows[0]["CurrPenny"].ToString());
            }
            else
            {
                // With no stored row, every limit is zero. Every removal click then fails the
                // "less than" check and shows the message instead.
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

#if LEGACY_RESERVE_UI // repeats a member of ReserveAmtUpdate.cs, which is the copy built
        /// <summary>
        /// Handles one click on a removal button. It moves one unit of the denomination out of the
        /// reserve. The removed total (TBUpdationAmtOut) rises by the face value and the updated
        /// total (TBUpdatedAmt) falls by the same amount. For example, removing one 20 from an
        /// updated total of 500 gives 520 removed-side growth of 20 and an updated total of 480.
        /// </summary>
        void CounterOut_Increament(object sender, EventArgs e)
        {
            try
            {
                // Both totals are read again from their text boxes on every click, so the text
                // boxes hold the running state. A value of exactly "\r\n" counts as 0. Any other
                // non-numeric text throws, and the catch below reports it.
                TotalCashInHandOut = (TBUpdationAmtOut.Text == "\r\n") ? 0 : Convert.ToDecimal(TBUpdationAmtOut.Text);
                // These totals are decimals, like those in Counter_Enable, so repeated coin steps
                // such as 0.1 stay exact when converted back to text.
                TotalCashInHandFullOut = (TBUpdatedAmt.Text == "\r\n") ? 0 : Convert.ToDecimal(TBUpdatedAmt.Text);

                Button BtnCounter = (Button)sender;
                switch (BtnCounter.Name)
                {
                    case "BtnIncreaseOut_100":

                        // An empty count box counts as zero removed so far. Non-numeric text
                        // throws and is reported by the catch.
                        CurrCounterOut = (TBCountOut_100.Text == "") ? 0 : Convert.ToInt32(TBCountOut_100.Text);

                        // The strict "less than" check lets the count reach MaxCount100 and no
                        // more. For example, with 2 stored notes, the third click shows the
                        // message and changes nothing.
                        if (CurrCounterOut < MaxCount100)
                        {
                            TotalCashInHandOut += 100;
                            // The two totals move in opposite directions by the same amount, so
                            // their sum stays constant across removals.
                            TotalCashInHandFullOut -= 100;
                            // The count is incremented only after the limit check passed, so the
                            // shown count never goes above the stored quantity through this
                            // handler.
                            CurrCounterOut++;
                            TBCountOut_100.Text = CurrCounterOut.ToString();

                            // Both text boxes are written back after every click, because the next
                            // click reads its starting values from them.
                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        else
                            MessageBox.Show("You Can Not Select More then  " + MaxCount100 + "  Because it is Max Quantity which can not be exceeed....");

                        break;

                    // This case and those that follow repeat the 100 case. They differ only in the
                    // face value, their own count box, and their own MaxCount limit.
                    case "BtnIncreaseOut_50":

                        CurrCounterOut = (TBCountOut_50.Text == "") ? 0 : Convert.ToInt32(TBCountOut_50.Text);

                        if (CurrCounterOut < MaxCount50)
                        {
                            TotalCashInHandOut += 50;
                            TotalCashInHandFullOut -= 50;
                            CurrCounterOut++;
                            TBCountOut_50.Text = CurrCounterOut.ToString();

                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        else
                            MessageBox.Show("You Can Not Select More then  " + MaxCount50 + "  Because it is Max Quantity which can not be exceeed....");
                        break;

                    case "BtnIncreaseOut_20":

                        CurrCounterOut = (TBCountOut_20.Text == "") ? 0 : Convert.ToInt32(TBCountOut_20.Text);

                        // The limit comes from Curr20 as loaded by SetMaxCounts. If SetMaxCounts
                        // has not run, the limit keeps whatever value it had before.
                        if (CurrCounterOut < MaxCount20)
                        {
                            TotalCashInHandOut += 20;
                            TotalCashInHandFullOut -= 20;
                            CurrCounterOut++;
                            TBCountOut_20.Text = CurrCounterOut.ToString();

                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        else
                            MessageBox.Show("You Can Not Select More then  " + MaxCount20 + "  Because it is Max Quantity which can not be exceeed....");
                        break;

                    case "BtnIncreaseOut_10":

                        CurrCounterOut = (TBCountOut_10.Text == "") ? 0 : Convert.ToInt32(TBCountOut_10.Text);

                        if (CurrCounterOut < MaxCount10)
                        {
                            TotalCashInHandOut += 10;
                            TotalCashInHandFullOut -= 10;
                            CurrCounterOut++;
                            TBCountOut_10.Text = CurrCounterOut.ToString();

                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        else
                            MessageBox.Show("You Can Not Select More then  " + MaxCount10 + "  Because it is Max Quantity which can not be exceeed....");
                        break;

                    case "BtnIncreaseOut_5":

                        CurrCounterOut = (TBCountOut_5.Text == "") ? 0 : Convert.ToInt32(TBCountOut_5.Text);

                        if (CurrCounterOut < MaxCount5)
                        {
                            TotalCashInHandOut += 5;
                            TotalCashInHandFullOut -= 5;
                            CurrCounterOut++;
                            TBCountOut_5.Text = CurrCounterOut.ToString();

                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        else
                            MessageBox.Show("You Can Not Select More then  " + MaxCount5 + "  Because it is Max Quantity which can not be exceeed....");
                        break;

                    case "BtnIncreaseOut_1":

                        CurrCounterOut = (TBCountOut_1.Text == "") ? 0 : Convert.ToInt32(TBCountOut_1.Text);

                        if (CurrCounterOut < MaxCount1)
                        {
                            TotalCashInHandOut += 1;
                            TotalCashInHandFullOut -= 1;
                            CurrCounterOut++;
                            TBCountOut_1.Text = CurrCounterOut.ToString();

                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        else
                            MessageBox.Show("You Can Not Select More then  " + MaxCount1 + "  Because it is Max Quantity which can not be exceeed....");
                        break;

                    // Coin removals step by fractional decimals. For example, 4 quarters add 1.0 to
                    // the removed total and take 1.0 off the updated total.
                    case "BtnIncreaseOut_Quarter":

                        CurrCounterOut = (TBCountOut_Quarter.Text == "") ? 0 : Convert.ToInt32(TBCountOut_Quarter.Text);

                        if (CurrCounterOut < MaxCountQuarter)
                        {
                            TotalCashInHandOut += 0.25m;
                            TotalCashInHandFullOut -= 0.25m;
                            CurrCounterOut++;
                            TBCountOut_Quarter.Text = CurrCounterOut.ToString();

                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        else
                            MessageBox.Show("You Can Not Select More then  " + MaxCountQuarter + "  Because it is Max Quantity which can not be exceeed....");
                        break;

                    case "BtnIncreaseOut_Dime":

                        CurrCounterOut = (TBCountOut_Dime.Text == "") ? 0 : Convert.ToInt32(TBCountOut_Dime.Text);

                        if (CurrCounterOut < MaxCountDime)
                        {
                            // 0.1 is exact as a decimal, so after many clicks the displayed total
                            // still shows whole cents, such as 0.30.
                            TotalCashInHandOut += 0.1m;
                            TotalCashInHandFullOut -= 0.1m;
                            CurrCounterOut++;
                            TBCountOut_Dime.Text = CurrCounterOut.ToString();

                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        else
                            MessageBox.Show("You Can Not Select More then  " + MaxCountDime + "  Because it is Max Quantity which can not be exceeed....");
                        break;

                    // Here the button and text box names use Nickel. The case label must match the
                    // designer Name exactly.
                    case "BtnIncreaseOut_Nickel":

                        CurrCounterOut = (TBCountOut_Nickel.Text == "") ? 0 : Convert.ToInt32(TBCountOut_Nickel.Text);

                        if (CurrCounterOut < MaxCountNickel)
                        {
                            // Each nickel moves 0.05. For example, 3 clicks move exactly 0.15.
                            TotalCashInHandOut += 0.05m;
                            TotalCashInHandFullOut -= 0.05m;
                            CurrCounterOut++;
                            TBCountOut_Nickel.Text = CurrCounterOut.ToString();

                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        else
                            MessageBox.Show("You Can Not Select More then  " + MaxCountNickel + "  Because it is Max Quantity which can not be exceeed....");
                        break;

                    case "BtnIncreaseOut_Penny":

                        CurrCounterOut = (TBCountOut_Penny.Text == "") ? 0 : Convert.ToInt32(TBCountOut_Penny.Text);

                        // The penny limit comes from CurrPenny. A limit of zero blocks every penny
                        // removal.
                        if (CurrCounterOut < MaxCountPenny)
                        {
                            TotalCashInHandOut += 0.01m;
                            TotalCashInHandFullOut -= 0.01m;
                            CurrCounterOut++;
                            TBCountOut_Penny.Text = CurrCounterOut.ToString();

                            TBUpdationAmtOut.Text = TotalCashInHandOut.ToString();
                            TBUpdatedAmt.Text = TotalCashInHandFullOut.ToString();
                        }
                        else
                            MessageBox.Show("You Can Not Select More then  " + MaxCountPenny + "  Because it is Max Quantity which can not be exceeed....");
                        break;
                }
            }
            catch (Exception err)
            {
                // Any parse failure in the steps above ends up here. Text boxes written before the
                // failure keep their new values. Nothing else is rolled back.
                AlnorexGlobleMth.ShowAlertBox("Error", err.Message);
            }

        }
#endif
    }
}
