/*
 * Runs the cash-out side of a count screen, with one shared toggle handler for every denomination
 * and a submit handler that stores the entry. For each denomination, the count text box's Enabled
 * state is the toggle flag. While the box is enabled, a press of its button adds count × value to
 * the out total in TBUpdationAmtOut, takes the same amount from TBUpdatedAmt, and locks the box.
 * While the box is disabled, a press reverses that move using the box's current count and unlocks
 * it. All amounts live only as text in the form's controls, so every step parses them again and
 * writes them back. Submitting needs a non-blank reason and a passing out-count check, then
 * inserts, resets and syncs in a fixed order.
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
        /// Shared Click handler for the ten out-denomination buttons. The sender's Name picks the
        /// case, so each button must keep exactly one of the names matched below; any other name
        /// falls through with no effect. In both branches of every case, each loop step adds the
        /// denomination to one total and takes it from the other. The sum of TBUpdationAmtOut and
        /// TBUpdatedAmt is therefore the same before and after any press.
        /// </summary>
        private void CounterOut_Enable(object sender, EventArgs e)
        {
            // Every parse below can throw, for example FormatException when a box is empty or not
            // numeric. Control then jumps to the catch, which shows the message and keeps whatever
            // enabling or recolouring already happened.
            try
            {
                // The cast throws InvalidCastException if this handler is wired to a control that
                // is not a Button, and the catch below reports it like any other error.
                Button thisButton = (Button)sender;
                string varButtonName = thisButton.Name;
                // intCount is the number of notes or coins for the pressed denomination, read from
                // its count box on every press and never stored between presses.
                int intCount;
                // OutAMT holds the out total from TBUpdationAmtOut and InAMT the amount from
                // TBUpdatedAmt. Neither is a field, so each press parses them from the boxes and
                // writes them back as text.
                decimal OutAMT, InAMT;
                switch (varButtonName)
                {
                    #region "Button 100 rs out Enabled"
                    case "btnOut_100":
                        // An enabled count box means this denomination is not yet in the totals,
                        // so the press applies it. A disabled box means it has already been
                        // applied, so the press takes it back.
                        if (TBCountOut_100.Enabled == true)
                        {
                            // The step buttons are turned on and recoloured before anything is
                            // parsed. If the count text is not a whole number, the exception
                            // leaves them on while the count box stays enabled and the totals stay
                            // unchanged.
                            BtnIncreaseOut_100.Enabled = true;
                            BtnDecreaseOut_100.Enabled = true;
                            BtnIncreaseOut_100.BackColor = Color.DeepSkyBlue;
                            BtnDecreaseOut_100.BackColor = Color.LightCoral;
                            // Convert.ToInt32 throws FormatException on empty or non-numeric text,
                            // so a count box must hold a whole number before its button is
                            // pressed.
                            intCount = Convert.ToInt32(TBCountOut_100.Text);
                            // "Reserve", "Safe", "Register" and "SelfRegister" are matched here. In any
                            // other mode the increase and decrease buttons are still enabled and
                            // recoloured, but the totals stay unchanged and the count box stays
                            // enabled. The next press then runs this locking branch again rather
                            // than the undo branch.
                            switch (InOutMode)
                            {
                                // The three mode cases below do identical arithmetic for this
                                // denomination, so a change meant for every mode must be made in
                                // each case.
                                case "Reserve":
                                    #region "Heading"
                                    // Both parses use the current culture, and so does ToString
                                    // when the results are written back. A total written here
                                    // therefore parses again on the next press under the same
                                    // culture.
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    // Repeated addition gives count × 100. With count 3, out total
                                    // "0" and updated amount "500", the loop leaves 300 and 200. A
                                    // count of 0 or less runs no iteration, so the totals stay
                                    // unchanged but the box below is still locked.
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + 100;
                                        InAMT = InAMT - 100;
                                    }
                                    // Both totals are written only after the loop ends. A press
                                    // therefore updates both boxes together or, if a parse above
                                    // threw, neither.
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    // Locking the box sends the next press of this button to the
                                    // undo branch. It also stops the counted number from being
                                    // typed over while it is part of the totals.
                                    TBCountOut_100.Enabled = false;
                                    #endregion
                                    break;
                                case "Safe":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + 100;
                                        InAMT = InAMT - 100;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_100.Enabled = false;
                                    #endregion
                                    break;
                                case "Register":
                                case "SelfRegister":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + 100;
                                        InAMT = InAMT - 100;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_100.Enabled = false;
                                    #endregion
                                    break;
                            }

                        }
                        else
                        {

                            // Undo branch: turns the step buttons off and pale, then moves count ×
                            // 100 back from the out total to the updated amount.
                            BtnIncreaseOut_100.Enabled = false;
                            BtnDecreaseOut_100.Enabled = false;
                            BtnIncreaseOut_100.BackColor = Color.LightSkyBlue;
                            BtnDecreaseOut_100.BackColor = Color.LightPink;
                            // The count is read from the box again now, not remembered from the
                            // lock. The reversal matches the earlier move only if the box text is
                            // the same as when it was locked. Continuing the example, count 3
                            // turns 300 and 200 back into 0 and 500.
                            intCount = Convert.ToInt32(TBCountOut_100.Text);
                            // The totals are parsed as they stand now. Any change other
                            // denominations made since the lock is kept, and only this
                            // denomination's share is taken back.
                            OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                            InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < intCount; i++)
                            {
                                OutAMT = OutAMT - 100;
                                InAMT = InAMT + 100;
                            }
                            TBUpdationAmtOut.Text = OutAMT.ToString();
                            TBUpdatedAmt.Text = InAMT.ToString();
                            // Setting the count to "0" before unlocking means a press straight
                            // after this one locks with a zero count and moves nothing until a new
                            // count is entered.
                            TBCountOut_100.Text = "0";
                            TBCountOut_100.Enabled = true;
                        }
                        break;
                    #endregion
                    #region "Button 50 rs out Enabled"
                    // Same toggle for the 50 value. Example: count 4 with out "0" and updated
                    // "1000" locks to 200 and 800. Pressing again returns 0 and 1000 and writes
                    // "0" to the count box.
                    case "btnOut_50":
                        if (TBCountOut_50.Enabled == true)
                        {
                            BtnIncreaseOut_50.Enabled = true;
                            BtnDecreaseOut_50.Enabled = true;
                            BtnIncreaseOut_50.BackColor = Color.DeepSkyBlue;
                            BtnDecreaseOut_50.BackColor = Color.LightCoral;
                            intCount = Convert.ToInt32(TBCountOut_50.Text);
                            switch (InOutMode)
                            {
                                case "Reserve":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    // The loop body runs once per note, so its cost grows with the
                                    // count while the result equals count × 50.
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + 50;
                                        InAMT = InAMT - 50;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    // Only this denomination's box is locked. The other count
                                    // boxes stay as they were, so several denominations can be
                                    // applied one after another.
                                    TBCountOut_50.Enabled = false;
                                    #endregion
                                    break;
                                case "Safe":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + 50;
                                        InAMT = InAMT - 50;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_50.Enabled = false;
                                    #endregion
                                    break;
                                case "Register":
                                case "SelfRegister":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + 50;
                                        InAMT = InAMT - 50;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_50.Enabled = false;
                                    #endregion
                                    break;
                            }
                        }
                        else
                        {
                            BtnIncreaseOut_50.Enabled = false;
                            BtnDecreaseOut_50.Enabled = false;
                            BtnIncreaseOut_50.BackColor = Color.LightSkyBlue;
                            BtnDecreaseOut_50.BackColor = Color.LightPink;
                            // If this count parse throws, the step buttons are already off and
                            // pale, but the box stays disabled and the totals are untouched. The
                            // next press therefore tries the undo again.
                            intCount = Convert.ToInt32(TBCountOut_50.Text);
                            OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                            InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < intCount; i++)
                            {
                                OutAMT = OutAMT - 50;
                                InAMT = InAMT + 50;
                            }
                            TBUpdationAmtOut.Text = OutAMT.ToString();
                            TBUpdatedAmt.Text = InAMT.ToString();
                            TBCountOut_50.Text = "0";
                            TBCountOut_50.Enabled = true;
                        }
                        break;
                    #endregion
                    #region "Button 20 rs out Enabled"
                    // Same toggle for the 20 value. With a fractional total, out "150.50", updated
                    // "400.00" and count 2 give 190.50 and 360.00. Decimal addition keeps the
                    // larger scale of its operands, so two places are written back.
                    case "btnOut_20":
                        if (TBCountOut_20.Enabled == true)
                        {
                            BtnIncreaseOut_20.Enabled = true;
                            BtnDecreaseOut_20.Enabled = true;
                            BtnIncreaseOut_20.BackColor = Color.DeepSkyBlue;
                            BtnDecreaseOut_20.BackColor = Color.LightCoral;
                            intCount = Convert.ToInt32(TBCountOut_20.Text);
                            switch (InOutMode)
                            {
                                case "Reserve":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + 20;
                                        InAMT = InAMT - 20;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    // The box is locked only inside a matched mode case. With any
                                    // other mode the totals are not moved and the box stays open.
                                    TBCountOut_20.Enabled = false;
                                    #endregion
                                    break;
                                case "Safe":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + 20;
                                        InAMT = InAMT - 20;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_20.Enabled = false;
                                    #endregion
                                    break;
                                case "Register":
                                case "SelfRegister":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + 20;
                                        InAMT = InAMT - 20;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_20.Enabled = false;
                                    #endregion
                                    break;
                            }
                        }
                        else
                        {
                            BtnIncreaseOut_20.Enabled = false;
                            BtnDecreaseOut_20.Enabled = false;
                            BtnIncreaseOut_20.BackColor = Color.LightSkyBlue;
                            BtnDecreaseOut_20.BackColor = Color.LightPink;
                            // Undo for the 20 value: count 2 takes 40 off the out total and adds
                            // 40 to the updated amount, returning 190.50 and 360.00 to 150.50 and
                            // 400.00.
                            intCount = Convert.ToInt32(TBCountOut_20.Text);
                            OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                            InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < intCount; i++)
                            {
                                OutAMT = OutAMT - 20;
                                InAMT = InAMT + 20;
                            }
                            TBUpdationAmtOut.Text = OutAMT.ToString();
                            TBUpdatedAmt.Text = InAMT.ToString();
                            TBCountOut_20.Text = "0";
                            TBCountOut_20.Enabled = true;
                        }
                        break;
                    #endregion
                    #region "Button 10 rs out Enabled"
                    // Same toggle for the 10 value. A count of "0" still locks the box while
                    // leaving both totals unchanged, because the loop condition 0 < 0 is false
                    // from the start.
                    case "btnOut_10":
                        if (TBCountOut_10.Enabled == true)
                        {
                            BtnIncreaseOut_10.Enabled = true;
                            BtnDecreaseOut_10.Enabled = true;
                            BtnIncreaseOut_10.BackColor = Color.DeepSkyBlue;
                            BtnDecreaseOut_10.BackColor = Color.LightCoral;
                            intCount = Convert.ToInt32(TBCountOut_10.Text);
                            switch (InOutMode)
                            {
                                case "Reserve":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    // Example: count 5 with out "60" and updated "940" gives 110
                                    // and 890.
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + 10;
                                        InAMT = InAMT - 10;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_10.Enabled = false;
                                    #endregion
                                    break;
                                case "Safe":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + 10;
                                        InAMT = InAMT - 10;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_10.Enabled = false;
                                    #endregion
                                    break;
                                case "Register":
                                case "SelfRegister":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + 10;
                                        InAMT = InAMT - 10;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_10.Enabled = false;
                                    #endregion
                                    break;
                            }
                        }
                        else
                        {
                            BtnIncreaseOut_10.Enabled = false;
                            BtnDecreaseOut_10.Enabled = false;
                            BtnIncreaseOut_10.BackColor = Color.LightSkyBlue;
                            BtnDecreaseOut_10.BackColor = Color.LightPink;
                            // With count 0, undo changes no total but still writes "0" to the box
                            // and re-enables it.
                            intCount = Convert.ToInt32(TBCountOut_10.Text);
                            OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                            InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < intCount; i++)
                            {
                                OutAMT = OutAMT - 10;
                                InAMT = InAMT + 10;
                            }
                            TBUpdationAmtOut.Text = OutAMT.ToString();
                            TBUpdatedAmt.Text = InAMT.ToString();
                            TBCountOut_10.Text = "0";
                            TBCountOut_10.Enabled = true;
                        }
                        break;
                    #endregion
                    #region "Button 5 rs out Enabled"
                    // Same toggle for the 5 value. Example: count 6 moves 30 from the updated
                    // amount to the out total.
                    case "btnOut_5":
                        if (TBCountOut_5.Enabled == true)
                        {
                            BtnIncreaseOut_5.Enabled = true;
                            BtnDecreaseOut_5.Enabled = true;
                            BtnIncreaseOut_5.BackColor = Color.DeepSkyBlue;
                            BtnDecreaseOut_5.BackColor = Color.LightCoral;
                            // Text such as "abc" throws here after the step buttons were already
                            // enabled. The catch shows the message, the box remains enabled, and
                            // the next press runs this locking branch again.
                            intCount = Convert.ToInt32(TBCountOut_5.Text);
                            switch (InOutMode)
                            {
                                case "Reserve":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + 5;
                                        InAMT = InAMT - 5;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_5.Enabled = false;
                                    #endregion
                                    break;
                                case "Safe":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + 5;
                                        InAMT = InAMT - 5;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_5.Enabled = false;
                                    #endregion
                                    break;
                                case "Register":
                                case "SelfRegister":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + 5;
                                        InAMT = InAMT - 5;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_5.Enabled = false;
                                    #endregion
                                    break;
                            }
                        }
                        else
                        {
                            BtnIncreaseOut_5.Enabled = false;
                            BtnDecreaseOut_5.Enabled = false;
                            BtnIncreaseOut_5.BackColor = Color.LightSkyBlue;
                            BtnDecreaseOut_5.BackColor = Color.LightPink;
                            // Undo for the 5 value: count 6 moves 30 back from the out total to
                            // the updated amount.
                            intCount = Convert.ToInt32(TBCountOut_5.Text);
                            OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                            InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < intCount; i++)
                            {
                                OutAMT = OutAMT - 5;
                                InAMT = InAMT + 5;
                            }

                            // Both totals are written back before the count is cleared. The box
                            // text is cleared only after the reversal has used it.
                            TBUpdationAmtOut.Text = OutAMT.ToString();
                            TBUpdatedAmt.Text = InAMT.ToString();
                            TBCountOut_5.Text = "0";
                            TBCountOut_5.Enabled = true;
                        }
                        break;
                    #endregion
                    #region "Button 1 rs out Enabled"
                    // Same toggle for the 1 value. A negative count such as "-2" parses fine, but
                    // the loop runs no iteration, so the box locks with both totals unchanged.
                    case "btnOut_1":
                        if (TBCountOut_1.Enabled == true)
                        {
                            BtnIncreaseOut_1.Enabled = true;
                            BtnDecreaseOut_1.Enabled = true;
                            BtnIncreaseOut_1.BackColor = Color.DeepSkyBlue;
                            BtnDecreaseOut_1.BackColor = Color.LightCoral;
                            intCount = Convert.ToInt32(TBCountOut_1.Text);
                            switch (InOutMode)
                            {
                                case "Reserve":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    // Each iteration moves exactly 1, so count 12 with out "0" and
                                    // updated "100" gives 12 and 88.
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + 1;
                                        InAMT = InAMT - 1;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_1.Enabled = false;
                                    #endregion
                                    break;
                                case "Safe":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + 1;
                                        InAMT = InAMT - 1;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_1.Enabled = false;
                                    #endregion
                                    break;
                                case "Register":
                                case "SelfRegister":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + 1;
                                        InAMT = InAMT - 1;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_1.Enabled = false;
                                    #endregion
                                    break;
                            }
                        }
                        else
                        {
                            BtnIncreaseOut_1.Enabled = false;
                            BtnDecreaseOut_1.Enabled = false;
                            BtnIncreaseOut_1.BackColor = Color.LightSkyBlue;
                            BtnDecreaseOut_1.BackColor = Color.LightPink;
                            // Undo for the 1 value: count 12 moves 12 back, turning 12 and 88 into
                            // 0 and 100.
                            intCount = Convert.ToInt32(TBCountOut_1.Text);
                            OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                            InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < intCount; i++)
                            {
                                OutAMT = OutAMT - 1;
                                InAMT = InAMT + 1;
                            }
                            TBUpdationAmtOut.Text = OutAMT.ToString();
                            TBUpdatedAmt.Text = InAMT.ToString();
                            TBCountOut_1.Text = "0";
                            TBCountOut_1.Enabled = true;
                        }
                        break;
                    #endregion
                    #region "Button Quarter  Enabled"
                    // Coin cases toggle the same way but step by a fractional decimal built from a
                    // double literal.
                    case "btnOut_Quarter":
                        if (TBCountOut_Quarter.Enabled == true)
                        {
                            BtnIncreaseOut_Quarter.Enabled = true;
                            BtnDecreaseOut_Quarter.Enabled = true;
                            BtnIncreaseOut_Quarter.BackColor = Color.DeepSkyBlue;
                            BtnDecreaseOut_Quarter.BackColor = Color.LightCoral;
                            intCount = Convert.ToInt32(TBCountOut_Quarter.Text);
                            switch (InOutMode)
                            {
                                case "Reserve":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    // Convert.ToDecimal(double) rounds to 15 significant digits,
                                    // so 0.25 becomes exactly 0.25m. Seven quarters from out "0"
                                    // give 1.75. Each mode case needs its own local name because
                                    // all sections of one switch share one declaration space, and
                                    // a repeated name would not compile.
                                    decimal reserveQuarter = Convert.ToDecimal(0.25);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + reserveQuarter;
                                        InAMT = InAMT - reserveQuarter;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_Quarter.Enabled = false;
                                    #endregion
                                    break;
                                case "Safe":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    decimal safeQuarter = Convert.ToDecimal(0.25);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + safeQuarter;
                                        InAMT = InAMT - safeQuarter;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_Quarter.Enabled = false;
                                    #endregion
                                    break;
                                case "Register":
                                case "SelfRegister":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    decimal registerQuarter = Convert.ToDecimal(0.25);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + registerQuarter;
                                        InAMT = InAMT - registerQuarter;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_Quarter.Enabled = false;
                                    #endregion
                                    break;
                            }
                        }
                        else
                        {
                            BtnIncreaseOut_Quarter.Enabled = false;
                            BtnDecreaseOut_Quarter.Enabled = false;
                            BtnIncreaseOut_Quarter.BackColor = Color.LightSkyBlue;
                            BtnDecreaseOut_Quarter.BackColor = Color.LightPink;
                            intCount = Convert.ToInt32(TBCountOut_Quarter.Text);
                            OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                            InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                            // This undo sits in its own else block, so a plain name is free here.
                            // Continuing the example, 7 quarters take 1.75 back off the out total
                            // and add it to the updated amount.
                            decimal quarter = Convert.ToDecimal(0.25);
                            for (int i = 0; i < intCount; i++)
                            {
                                OutAMT = OutAMT - quarter;
                                InAMT = InAMT + quarter;
                            }
                            TBUpdationAmtOut.Text = OutAMT.ToString();
                            TBUpdatedAmt.Text = InAMT.ToString();
                            TBCountOut_Quarter.Text = "0";
                            TBCountOut_Quarter.Enabled = true;
                        }
                        break;
                    #endregion
                    #region "Button Dime rs out Enabled"
                    // Same toggle for the dime value, stepping by 0.1 per coin.
                    case "btnOut_Dime":
                        if (TBCountOut_Dime.Enabled == true)
                        {
                            BtnIncreaseOut_Dime.Enabled = true;
                            BtnDecreaseOut_Dime.Enabled = true;
                            BtnIncreaseOut_Dime.BackColor = Color.DeepSkyBlue;
                            BtnDecreaseOut_Dime.BackColor = Color.LightCoral;
                            intCount = Convert.ToInt32(TBCountOut_Dime.Text);
                            switch (InOutMode)
                            {
                                case "Reserve":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    // 0.10 converts to 0.1m with scale 1. From out "0", three
                                    // dimes are written as "0.3". From out "0.00", the scale of 2
                                    // is kept and they are written as "0.30".
                                    decimal reserveDime = Convert.ToDecimal(0.10);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + reserveDime;
                                        InAMT = InAMT - reserveDime;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_Dime.Enabled = false;
                                    #endregion
                                    break;
                                case "Safe":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    decimal safeDime = Convert.ToDecimal(0.10);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + safeDime;
                                        InAMT = InAMT - safeDime;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_Dime.Enabled = false;
                                    #endregion
                                    break;
                                case "Register":
                                case "SelfRegister":
                                    #region "Heading"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    decimal registerDime = Convert.ToDecimal(0.10);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + registerDime;
                                        InAMT = InAMT - registerDime;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_Dime.Enabled = false;
                                    #endregion
                                    break;
                            }
                        }
                        else
                        {
                            BtnIncreaseOut_Dime.Enabled = false;
                            BtnDecreaseOut_Dime.Enabled = false;
                            BtnIncreaseOut_Dime.BackColor = Color.LightSkyBlue;
                            BtnDecreaseOut_Dime.BackColor = Color.LightPink;
                            intCount = Convert.ToInt32(TBCountOut_Dime.Text);
                            OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                            InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                            // Undo for dimes: three dimes take 0.3 back, so an out total of "0.30"
                            // becomes "0.00" and its scale is kept.
                            decimal dime = Convert.ToDecimal(0.10);
                            for (int i = 0; i < intCount; i++)
                            {
                                OutAMT = OutAMT - dime;
                                InAMT = InAMT + dime;
                            }
                            TBUpdationAmtOut.Text = OutAMT.ToString();
                            TBUpdatedAmt.Text = InAMT.ToString();
                            TBCountOut_Dime.Text = "0";
                            TBCountOut_Dime.Enabled = true;
                        }
                        break;
                    #endregion
                    #region "Button Nickel rs out Enabled"
                    // Same toggle for the nickel value, stepping by 0.05 per coin.
                    case "btnOut_Nickel":
                        if (TBCountOut_Nickel.Enabled == true)
                        {
                            BtnIncreaseOut_Nickel.Enabled = true;
                            BtnDecreaseOut_Nickel.Enabled = true;
                            BtnIncreaseOut_Nickel.BackColor = Color.DeepSkyBlue;
                            BtnDecreaseOut_Nickel.BackColor = Color.LightCoral;
                            intCount = Convert.ToInt32(TBCountOut_Nickel.Text);
                            switch (InOutMode)
                            {
                                case "Reserve":
                                    #region "Header"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    // Example: 5 nickels from out "0" and updated "10" give 0.25
                                    // and 9.75.
                                    decimal reserveNickel = Convert.ToDecimal(0.05);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + reserveNickel;
                                        InAMT = InAMT - reserveNickel;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_Nickel.Enabled = false;
                                    #endregion
                                    break;
                                case "Safe":
                                    #region "Header"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    decimal safeNickel = Convert.ToDecimal(0.05);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + safeNickel;
                                        InAMT = InAMT - safeNickel;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_Nickel.Enabled = false;
                                    #endregion
                                    break;
                                case "Register":
                                case "SelfRegister":
                                    #region "Header"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    decimal registerNickel = Convert.ToDecimal(0.05);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + registerNickel;
                                        InAMT = InAMT - registerNickel;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_Nickel.Enabled = false;
                                    #endregion
                                    break;
                            }
                        }
                        else
                        {
                            BtnIncreaseOut_Nickel.Enabled = false;
                            BtnDecreaseOut_Nickel.Enabled = false;
                            BtnIncreaseOut_Nickel.BackColor = Color.LightSkyBlue;
                            BtnDecreaseOut_Nickel.BackColor = Color.LightPink;
                            intCount = Convert.ToInt32(TBCountOut_Nickel.Text);
                            OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                            InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                            // Undo for nickels: count 5 moves 0.25 back, restoring 0 and 10 in the
                            // example above.
                            decimal nickel = Convert.ToDecimal(0.05);
                            for (int i = 0; i < intCount; i++)
                            {
                                OutAMT = OutAMT - nickel;
                                InAMT = InAMT + nickel;
                            }
                            TBUpdationAmtOut.Text = OutAMT.ToString();
                            TBUpdatedAmt.Text = InAMT.ToString();
                            TBCountOut_Nickel.Text = "0";
                            TBCountOut_Nickel.Enabled = true;
                        }
                        break;
                    #endregion
                    #region "Button Penny rs out Enabled"
                    // Same toggle for the penny value, stepping by 0.01 per coin.
                    case "btnOut_Penny":
                        if (TBCountOut_Penny.Enabled == true)
                        {
                            BtnIncreaseOut_Penny.Enabled = true;
                            BtnDecreaseOut_Penny.Enabled = true;
                            BtnIncreaseOut_Penny.BackColor = Color.DeepSkyBlue;
                            BtnDecreaseOut_Penny.BackColor = Color.LightCoral;
                            intCount = Convert.ToInt32(TBCountOut_Penny.Text);
                            switch (InOutMode)
                            {
                                case "Reserve":
                                    #region "Header"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    // 250 pennies run 250 iterations and move 2.50. The loop cost
                                    // grows with the count even though the result is count × 0.01.
                                    decimal reservePenny = Convert.ToDecimal(0.01);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + reservePenny;
                                        InAMT = InAMT - reservePenny;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_Penny.Enabled = false;
                                    #endregion
                                    break;
                                case "Safe":
                                    #region "Header"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    decimal safePenny = Convert.ToDecimal(0.01);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + safePenny;
                                        InAMT = InAMT - safePenny;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_Penny.Enabled = false;
                                    #endregion
                                    break;
                                case "Register":
                                case "SelfRegister":
                                    #region "Header"
                                    OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                    InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                                    decimal registerPenny = Convert.ToDecimal(0.01);
                                    for (int i = 0; i < intCount; i++)
                                    {
                                        OutAMT = OutAMT + registerPenny;
                                        InAMT = InAMT - registerPenny;
                                    }
                                    TBUpdationAmtOut.Text = OutAMT.ToString();
                                    TBUpdatedAmt.Text = InAMT.ToString();
                                    TBCountOut_Penny.Enabled = false;
                                    #endregion
                                    break;
                            }
                        }
                        else
                        {
                            BtnIncreaseOut_Penny.Enabled = false;
                            BtnDecreaseOut_Penny.Enabled = false;
                            BtnIncreaseOut_Penny.BackColor = Color.LightSkyBlue;
                            BtnDecreaseOut_Penny.BackColor = Color.LightPink;
                            intCount = Convert.ToInt32(TBCountOut_Penny.Text);
                            OutAMT = Convert.ToDecimal(TBUpdationAmtOut.Text);
                            InAMT = Convert.ToDecimal(TBUpdatedAmt.Text);
                            // Undo for pennies: count 250 returns 2.50 from the out total to the
                            // updated amount.
                            decimal penny = Convert.ToDecimal(0.01);
                            for (int i = 0; i < intCount; i++)
                            {
                                OutAMT = OutAMT - penny;
                                InAMT = InAMT + penny;
                            }
                            TBUpdationAmtOut.Text = OutAMT.ToString();
                            TBUpdatedAmt.Text = InAMT.ToString();
                            // After this reset every denomination box follows the same rule:
                            // enabled with "0" means nothing is applied for that value.
                            TBCountOut_Penny.Text = "0";
                            TBCountOut_Penny.Enabled = true;
                        }
                        break;
                        #endregion
                }

            }
            catch (Exception ex)
            {
                // Any exception from a cast or parse in the cases above ends the handler here. Its
                // message is shown in an alert titled "Error", and nothing changed before the
                // throw is rolled back.
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }

        }

        /// <summary>
        /// Hover styling pair. Entering fills the button with the RGB colour (0, 141, 53) and white
        /// text. Leaving restores a transparent fill with that colour as text. Enter and leave must
        /// be changed together to stay symmetric.
        /// </summary>
        private void BtnSubmit_MouseEnter(object sender, EventArgs e)
        {
            BtnSubmit.BackColor = Color.FromArgb(0, 141, 53);
            BtnSubmit.ForeColor = Color.White;
        }

        private void BtnSubmit_MouseLeave(object sender, EventArgs e)
        {
            BtnSubmit.BackColor = Color.Transparent;
            BtnSubmit.ForeColor = Color.FromArgb(0, 141, 53);
        }

        /// <summary>
        /// Same hover pair for the cancel button, with the same colours as the submit button so
        /// both buttons look alike.
        /// </summary>
        private void BtnCancel_MouseEnter(object sender, EventArgs e)
        {
            BtnCancel.BackColor = Color.FromArgb(0, 141, 53);
            BtnCancel.ForeColor = Color.White;
        }

        private void BtnCancel_MouseLeave(object sender, EventArgs e)
        {
            BtnCancel.BackColor = Color.Transparent;
            BtnCancel.ForeColor = Color.FromArgb(0, 141, 53);
        }

        /// <summary>
        /// Tab-like switch: the pressed button takes the filled style, the other takes the outline
        /// style, and only the In panel is shown.
        /// </summary>
        private void BtnInCount_Click(object sender, EventArgs e)
        {
            BtnInCount.BackColor = Color.FromArgb(0, 141, 53);
            BtnInCount.ForeColor = Color.White;
            BtnOutCount.BackColor = Color.Transparent;
            BtnOutCount.ForeColor = Color.FromArgb(0, 141, 53);
            PnlIn.Visible = true;
            PnlOut.Visible = false;
        }

        /// <summary>
        /// Mirror of the In switch. It also moves PnlOut to (21, 146) in its parent's client
        /// coordinates on every press, while the In switch sets no position for PnlIn.
        /// </summary>
        private void BtnOutCount_Click(object sender, EventArgs e)
        {
            BtnOutCount.BackColor = Color.FromArgb(0, 141, 53);
            BtnOutCount.ForeColor = Color.White;
            BtnInCount.BackColor = Color.Transparent;
            BtnInCount.ForeColor = Color.FromArgb(0, 141, 53);
            PnlIn.Visible = false;
            PnlOut.Visible = true;
            PnlOut.Location = new Point(21, 146);
        }
        /// <summary>
        /// Stores the entry only when the reason box has text other than whitespace and the
        /// out-count check passes; otherwise it shows a message or returns without storing. In both
        /// storing branches the insert runs while the counts and totals are still on screen, and
        /// the resets that clear them come after it.
        /// </summary>
        private void BtnSubmit_Click(object sender, EventArgs e)
        {
            // Trim makes a reason of only spaces count as empty. Such a reason shows the message
            // below and nothing is stored or synced.
            if (TBReason.Text.Trim() != "")
            {
                // Safe and Reserve cannot give out more notes or coins than they hold.
                if (!OutCountsWithinMax())
                    return;
                // Both totals are parsed before any insert. Text that is not a decimal number
                // throws here, with no catch in this handler, before a record is written.
                decimal TBUpdationAmtInVal = Convert.ToDecimal(TBUpdationAmtIn.Text);
                decimal TBUpdationAmtOutVal = Convert.ToDecimal(TBUpdationAmtOut.Text);
                // Register and SelfRegister keep the form open after the resets, ready for another
                // entry.
                if (InOutMode == "SelfRegister" || InOutMode == "Register")
                {
                    InsertEmpInOutDetails();
                    ResetInCounter();
                    ResetOutCounter();
                    ResetBasicDatas();
                }
                else if (InOutMode == "Safe" || InOutMode == "Reserve")
                {
                    // Safe and Reserve run the same insert and resets, then close the top-level
                    // form holding this one, which is this form itself when it is shown as its own
                    // window. A mode that matches neither branch stores nothing but still reaches
                    // the sync calls.
                    InsertEmpInOutDetails();
                    ResetInCounter();
                    ResetOutCounter();
                    ResetBasicDatas();
                    ((Form)TopLevelControl).Close();
                }

                //========================SYNC TASKS================================

                SyncTasks.AutoSync_DirectInOut();
                // The sync calls run on every accepted submit in this fixed order. They still run
                // after Close above, because Close does not end the current method, and they run
                // even when neither mode branch matched.
                SyncTasks.AutoSync_EmpCashInOut();
                SyncTasks.AutoSync_ReserveAmtInOut();
                SyncTasks.AutoSync_SafeAmtInOut();
                SyncTasks.AutoSync_SafeAmt();
                SyncTasks.AutoSync_ReserveAmt();
                //========================SYNC TASKS================================
            }
            else
                MessageBox.Show("Reason Compulsary....");
        }
    }
}
