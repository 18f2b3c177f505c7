/*
 * Lets a cashier count bills and coins by denomination and then add that amount to, or remove it
 * from, a reserve fund, logging each change to a per-employee text file. Two panels hold ten rows
 * each, PnlIn for adding and PnlOut for removing. Opening a row points the shared field txt at its
 * count box, and the plus and minus handlers change whichever box txt names and recompute that
 * panel's sum. Submit compares the sum with the previous total; on a change, SubmitTrue stores it
 * through OReserveTran, then Update appends the log line, shows a dialog and reloads the totals.
 * When AppSetting.IsAllowInOut is set, a status from ReserveDomain.VerifyReserve locks the screen
 * into one direction.
 */
using POS.Core.ViewModels;
using POS.Core.Interfaces;
using System;
using System.Configuration;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using xJWS.Onboarding;
using ObdeRo.Core.Models;
using ObdeRo.Core;
using ObdeRo.Infrastructure;

namespace ObdeRo
{
    public partial class ReserveAmtUpdate : UserControl
    {
        #region "Variables"
        /// <summary>
        /// Host form handed to every new ReserveAmtUpdate and CashierOption this control opens;
        /// stays null if the constructor received null.
        /// </summary>
        Form MDIObj;
        /// <summary>
        /// The count box of the row opened last, shared by both panels: TBText and TBTextOut set
        /// it, and every plus, minus and enable handler acts on the box it names. It is null until
        /// Load opens the first row.
        /// </summary>
        TextBox txt;
        viewEmployee oVMEmployee = new viewEmployee();
        private double ReserveAmount = 0;
        /// <summary>
        /// Built in Load from the FrmLogon login values and passed to OReserveTran with each save.
        /// </summary>
        Employee employee;
        /// <summary>
        /// Stores the counted amount in SubmitTrue, either updating the current reserve record or
        /// creating one.
        /// </summary>
        ReserveTran OReserveTran = new ReserveTran();
        CashDenomination AfterUpdateTotalAmt = new CashDenomination();
        /// <summary>
        /// Supplies the In/Out status read at Load and, in In/Out mode, after every In-panel count
        /// change.
        /// </summary>
        ReserveDomain RetrieveStatus = new ReserveDomain();
        /// <summary>
        /// Computes the panel sums from the ten count boxes and receives each In-panel count change
        /// through HiddenInsideCashRecord.
        /// </summary>
        CashDenominationReserveAmt cashDenominationReserveAmt = new CashDenominationReserveAmt();
        /// <summary>
        /// Count written into the previously open row when an enable button is clicked; being
        /// static and never changed here, it stays 0 for every instance.
        /// </summary>
        private static int DefaultCount = 0;
        #endregion

        #region "Constructor"
        public ReserveAmtUpdate(Form mdi)
        {
            // Must run first, because every handler and helper in this class reads the controls it
            // creates and relies on the click handlers it wires.
            InitializeComponent();
            if (mdi != null)
                MDIObj = mdi;
        }
        #endregion

        #region "Event Methods"
        /// <summary>
        /// Chooses the starting direction. Without In/Out mode the In panel always opens. With it,
        /// status 1 opens the In panel with Out disabled, and status 0 hands over to
        /// ReserveStatus(InOutStatus), which opens the Out panel. Any other value leaves both
        /// panels hidden, as the designer set them.
        /// </summary>
        private void ReserveAmtUpdate_Load(object sender, EventArgs e)
        {
            // Must happen before any Submit, because SubmitTrue passes this employee to every
            // save.
            employee = new Employee();
            employee.EmployeeID = FrmLogon.LoginEmployeeId;
            employee.fname = FrmLogon.LoginEmployeeName;
            if (AppSetting.IsAllowInOut == false)
            {
                PnlIn.Visible = true;
                // Opens the $100 row so that txt points at an In count box before any plus or
                // minus click; EnableBtn(false) then hides every row's enable button.
                TBText(btn_100);
                EnableBtn(false);
                int TotalAmount = CashDenomination.GetTotalCashDenomination();
                // The stored total is an int, so rounding to two places adds no decimals: a total
                // of 250 shows as "250".
                TBPreAmt.Text = Math.Round(((decimal)TotalAmount), 2).ToString();
            }
            else
            {
                InOutStatus Status = RetrieveStatus.VerifyReserve();
                if (Status.Value == 1)
                {
                    // Locks the screen to adding by disabling the Out Count switch. Unlike
                    // ReserveStatus(InOutStatus), this branch does not fill the Updated By and
                    // Updated On labels.
                    BtnOutCount.Enabled = false;
                    PnlIn.Visible = true;
                    TBText(btn_100);
                    EnableBtn(false);
                    int TotalAmount = CashDenomination.GetTotalCashDenomination();
                    TBPreAmt.Text = Math.Round(((decimal)TotalAmount), 2).ToString();
                }
                else if (Status.Value == 0)
                {
                    ReserveStatus(Status);
                }
            }
        }

        private void BtnCancel_Click(object sender, EventArgs e)
        {
            // Swaps this screen for a new CashierOption on the same host form; no count is saved
            // and the log is untouched.
            MainFrame.ShowPanel(new CashierOption(MDIObj));
        }

        /// <summary>
        /// Decides whether anything changed and, if so, saves it. The comparison is between the
        /// displayed texts, not numbers, so "250" and "250.00" count as different. In plain mode
        /// and on the In panel, the In sum TBUpdatedAmt is compared with TBPreAmt; on the Out
        /// panel, TBUpdationAmtOut is.
        /// </summary>
        private void BtnSubmit_Click(object sender, EventArgs e)
        {
            // Built up front but shown only on the no-change paths; pressing OK there reloads the
            // screen as a fresh instance, which drops all counts.
            FrmMessageCommon Message = new FrmMessageCommon("No Updation Transaction To Submit !", FrmMessageCommon.StatusType.System, false);
            if (AppSetting.IsAllowInOut == false)
            {
                if (TBPreAmt.Text == TBUpdatedAmt.Text)
                {
                    if (Message.ShowDialog() == DialogResult.OK)
                    {
                        MainFrame.ShowPanel(new ReserveAmtUpdate(MDIObj));
                    }
                }
                else
                {
                    // Reopening the $100 row before saving leaves txt on an In count box, so the
                    // next plus or minus click after the save has a row to act on.
                    TBText(btn_100);
                    EnableBtn(false);
                    // SubmitTrue reads which panel is visible, so the panel must not be switched
                    // before this call.
                    SubmitTrue();
                    // Copies the In sum into the previous amount, so a second Submit without
                    // further counting finds the two equal and shows the no-change message.
                    TBPreAmt.Text = TBUpdatedAmt.Text;
                }
            }
            else
            {
                if (PnlIn.Visible == true)
                {
                    if (TBPreAmt.Text == TBUpdatedAmt.Text)
                    {
                        if (Message.ShowDialog() == DialogResult.OK)
                        {
                            MainFrame.ShowPanel(new ReserveAmtUpdate(MDIObj));
                        }
                    }
                    else
                    {
                        TBText(btn_100);
                        EnableBtn(false);
                        SubmitTrue();
                        // The totals are reloaded from storage after SubmitTrue, so the previous
                        // amount shows the saved total rather than the amount just typed in. The
                        // In/Out box then starts the next count from it.
                        TBPreAmt.Text = Math.Round(((decimal)CashDenomination.GetTotalCashDenomination()), 2).ToString();
                        // The In box starts from the reloaded total, matching what
                        // ReserveStatus(InOutStatus) puts there.
                        TBUpdationAmtIn.Text = TBPreAmt.Text;
                        TBUpdatedAmt.Text = "0";
                    }
                }
                else
                {
                    // On the Out panel the previous amount is compared with the Out sum.
                    // ReserveStatus(InOutStatus) sets both to the stored total, so they differ
                    // only after the Out counts change.
                    if (TBPreAmt.Text == TBUpdationAmtOut.Text)
                    {
                        if (Message.ShowDialog() == DialogResult.OK)
                        {
                            MainFrame.ShowPanel(new ReserveAmtUpdate(MDIObj));
                        }
                    }
                    else
                    {
                        TBText(btn_100);
                        EnableBtn(false);
                        SubmitTrue();
                        TBPreAmt.Text = Math.Round(((decimal)CashDenomination.GetTotalCashDenomination()), 2).ToString();
                        // Setting the Out sum equal to the reloaded total makes an immediate
                        // second Submit hit the no-change message.
                        TBUpdationAmtOut.Text = TBPreAmt.Text;
                        TBUpdatedAmt.Text = "0";
                    }
                }
            }
        }

        /// <summary>
        /// Inverts the button colours while the pointer is over it; the matching MouseLeave handler
        /// sets them back.
        /// </summary>
        private void BtnSubmit_MouseEnter(object sender, EventArgs e)
        {
            BtnSubmit.BackColor = Color.OrangeRed;
            BtnSubmit.ForeColor = Color.White;
        }

        private void BtnSubmit_MouseLeave(object sender, EventArgs e)
        {
            BtnSubmit.BackColor = Color.White;
            BtnSubmit.ForeColor = Color.OrangeRed;
        }

        /// <summary>
        /// Same hover colour swap as the Submit button, with the same pair of colours.
        /// </summary>
        private void BtnCancel_MouseEnter(object sender, EventArgs e)
        {
            BtnCancel.BackColor = Color.OrangeRed;
            BtnCancel.ForeColor = Color.White;
        }

        private void BtnCancel_MouseLeave(object sender, EventArgs e)
        {
            BtnCancel.BackColor = Color.White;
            BtnCancel.ForeColor = Color.OrangeRed;
        }

        /// <summary>
        /// Switches to the In panel and opens its $100 row. Counts and sums entered earlier in
        /// either panel are kept, not cleared.
        /// </summary>
        private void BtnInCount_Click(object sender, EventArgs e)
        {
            PnlOut.Visible = false;
            PnlIn.Visible = true;
            TBText(btn_100);
            EnableBtn(false);
        }

        /// <summary>
        /// Mirror of BtnInCount_Click for the Out panel. It also moves txt to an Out count box,
        /// after which the In handlers find no row.
        /// </summary>
        private void BtnOutCount_Click(object sender, EventArgs e)
        {
            PnlIn.Visible = false;
            PnlOut.Visible = true;
            TBTextOut(btnOut_100);
            EnableBtnOut(false);
        }
        #endregion

        #region "Button Counting Image"
        /// <summary>
        /// Adds one to the open In row, recomputes the In sum, reports the new count to
        /// cashDenominationReserveAmt and, in In/Out mode, re-applies the stored status. lock(this)
        /// holds the control's monitor so these steps do not interleave with another handler
        /// holding it.
        /// </summary>
        private void Counter_Increament(object sender, EventArgs e)
        {
            lock (this)
            {
                // Convert.ToInt32 throws FormatException on non-numeric text, and
                // FetchValuetoTextbox returns null when txt is an Out box, so this line needs txt
                // on an In row with a numeric count.
                int Quantity = Convert.ToInt32(FetchValuetoTextbox().Text);
                Quantity++;
                FetchValuetoTextbox().Text = Quantity.ToString();
                // The sum must be recomputed after the count text changes, because it is read from
                // the boxes themselves.
                SumCulculation();
                HiddenInsideCashRecord(txt, Quantity);
                // Calls VerifyReserve again. For status 0 or 1 it re-applies the whole panel
                // layout, which reopens the $100 row of that panel and resets the previous amount
                // and that direction's box to the stored total.
                ReserveStatus();
            }
        }

        private void Counter_Decreament(object sender, EventArgs e)
        {
            lock (this)
            {
                int Quantity = Convert.ToInt32(FetchValuetoTextbox().Text);
                // At zero the click does nothing, so counts never go below zero through these
                // buttons, and the sum is left as it was.
                if (Quantity > 0)
                {
                    Quantity--;
                    FetchValuetoTextbox().Text = Quantity.ToString();
                    SumCulculation();
                    HiddenInsideCashRecord(txt, Quantity);
                    ReserveStatus();
                }
            }
        }

        /// <summary>
        /// Resets the row txt points at, which is still the previously opened one, to DefaultCount,
        /// and only then opens the clicked row. The In sum is not recomputed here.
        /// </summary>
        private void Counter_Enable(object sender, EventArgs e)
        {
            lock (this)
            {
                FetchValuetoTextbox().Text = DefaultCount.ToString();
                // The cast throws InvalidCastException if this handler is attached to anything
                // other than a Button.
                TBText((Button)sender);
                EnableBtn(false);
            }
        }

        /// <summary>
        /// Opens the clicked row as Counter_Enable does, but without resetting the previous row. A
        /// non-Button sender gives null through as, and TBText then throws on btn.Name.
        /// </summary>
        private void Counting_Click(object sender, EventArgs e)
        {
            lock (this)
            {
                Button button = sender as Button;
                EnableBtn(false);
                TBText(button);
            }
        }

        /// <summary>
        /// Out-panel counterpart of Counter_Increament. It changes only the count and the Out sum;
        /// unlike the In handler, it reports nothing to cashDenominationReserveAmt and does not
        /// re-read the stored status.
        /// </summary>
        private void CounterOut_Increament(object sender, EventArgs e)
        {
            lock (this)
            {
                int Quantity = Convert.ToInt32(FetchValuetoTextboxOut().Text);
                Quantity++;
                FetchValuetoTextboxOut().Text = Quantity.ToString();
                SumCulculationOut();
            }
        }

        /// <summary>
        /// Stops at zero like Counter_Decreament and recomputes only the Out sum.
        /// </summary>
        private void CounterOut_Decreament(object sender, EventArgs e)
        {
            lock (this)
            {
                int Quantity = Convert.ToInt32(FetchValuetoTextboxOut().Text);
                if (Quantity > 0)
                {
                    Quantity--;
                    FetchValuetoTextboxOut().Text = Quantity.ToString();
                    SumCulculationOut();
                }
            }
        }

        /// <summary>
        /// Resets the previously opened row through FetchValuetoTextboxOut, which returns null, and
        /// so throws, if txt last pointed at an In box.
        /// </summary>
        private void CounterOut_Enable(object sender, EventArgs e)
        {
            lock (this)
            {
                FetchValuetoTextboxOut().Text = DefaultCount.ToString();
                TBTextOut((Button)sender);
                EnableBtnOut(false);
            }
        }

        /// <summary>
        /// Out-panel counterpart of Counting_Click, with the same null behaviour for a non-Button
        /// sender.
        /// </summary>
        private void CountingOut_Click(object sender, EventArgs e)
        {
            lock (this)
            {
                Button button = sender as Button;
                EnableBtnOut(false);
                TBTextOut(button);
            }
        }
        #endregion

        #region "Button Method Call"
        /// <summary>
        /// Opens one In row, found by comparing Names. Its count box and its plus and minus buttons
        /// are enabled, its enable button is hidden and disabled, and txt is pointed at its box.
        /// Rows opened earlier stay enabled. A button matching no row changes nothing and leaves
        /// txt as it was.
        /// </summary>
        private void TBText(Button btn)
        {
            if (btn.Name.Equals(btn_100.Name))
            {
                TBCount_100.Enabled = true;
                BtnIncrease_100.Enabled = true;
                BtnDecrease_100.Enabled = true;
                TBCount_100.BackColor = Color.White;
                btn_100.Enabled = false;
                btn_100.Visible = false;
                txt = TBCount_100;
            }
            else if (btn.Name.Equals(btn_50.Name))
            {
                TBCount_50.Enabled = true;
                BtnIncrease_50.Enabled = true;
                BtnDecrease_50.Enabled = true;
                TBCount_50.BackColor = Color.White;
                btn_50.Enabled = false;
                btn_50.Visible = false;
                txt = TBCount_50;
            }
            else if (btn.Name.Equals(btn_20.Name))
            {
                TBCount_20.Enabled = true;
                BtnIncrease_20.Enabled = true;
                BtnDecrease_20.Enabled = true;
                TBCount_20.BackColor = Color.White;
                btn_20.Enabled = false;
                btn_20.Visible = false;
                txt = TBCount_20;
            }
            else if (btn.Name.Equals(btn_10.Name))
            {
                TBCount_10.Enabled = true;
                BtnIncrease_10.Enabled = true;
                BtnDecrease_10.Enabled = true;
                TBCount_10.BackColor = Color.White;
                btn_10.Enabled = false;
                btn_10.Visible = false;
                txt = TBCount_10;
            }
            else if (btn.Name.Equals(btn_5.Name))
            {
                TBCount_5.Enabled = true;
                BtnIncrease_5.Enabled = true;
                BtnDecrease_5.Enabled = true;
                TBCount_5.BackColor = Color.White;
                btn_5.Enabled = false;
                btn_5.Visible = false;
                txt = TBCount_5;
            }
            else if (btn.Name.Equals(btn_1.Name))
            {
                TBCount_1.Enabled = true;
                BtnIncrease_1.Enabled = true;
                BtnDecrease_1.Enabled = true;
                TBCount_1.BackColor = Color.White;
                btn_1.Enabled = false;
                btn_1.Visible = false;
                txt = TBCount_1;
            }
            else if (btn.Name.Equals(btn_Quarter.Name))
            {
                TBCount_Quarter.Enabled = true;
                BtnIncrease_Quarter.Enabled = true;
                BtnDecrease_Quarter.Enabled = true;
                TBCount_Quarter.BackColor = Color.White;
                btn_Quarter.Enabled = false;
                btn_Quarter.Visible = false;
                txt = TBCount_Quarter;
            }
            else if (btn.Name.Equals(btn_Dime.Name))
            {
                TBCount_Dime.Enabled = true;
                BtnIncrease_Dime.Enabled = true;
                BtnDecrease_Dime.Enabled = true;
                TBCount_Dime.BackColor = Color.White;
                btn_Dime.Enabled = false;
                btn_Dime.Visible = false;
                txt = TBCount_Dime;
            }
            else if (btn.Name.Equals(btn_Nickle.Name))
            {
                TBCount_Nickle.Enabled = true;
                BtnIncrease_Nickle.Enabled = true;
                BtnDecrease_Nickle.Enabled = true;
                TBCount_Nickle.BackColor = Color.White;
                btn_Nickle.Enabled = false;
                btn_Nickle.Visible = false;
                txt = TBCount_Nickle;
            }
            else if (btn.Name.Equals(btn_Penny.Name))
            {
                TBCount_Penny.Enabled = true;
                BtnIncrease_Penny.Enabled = true;
                BtnDecrease_Penny.Enabled = true;
                TBCount_Penny.BackColor = Color.White;
                btn_Penny.Enabled = false;
                btn_Penny.Visible = false;
                txt = TBCount_Penny;
            }
        }

        /// <summary>
        /// Same as TBText for the Out panel. It writes the same txt field, so whichever of the two
        /// ran last decides which panel's handlers work.
        /// </summary>
        private void TBTextOut(Button btn)
        {
            if (btn.Name.Equals(btnOut_100.Name))
            {
                TBCountOut_100.Enabled = true;
                BtnIncreaseOut_100.Enabled = true;
                BtnDecreaseOut_100.Enabled = true;
                TBCountOut_100.BackColor = Color.White;
                btnOut_100.Enabled = false;
                btnOut_100.Visible = false;
                txt = TBCountOut_100;
            }
            else if (btn.Name.Equals(btnOut_50.Name))
            {
                TBCountOut_50.Enabled = true;
                BtnIncreaseOut_50.Enabled = true;
                BtnDecreaseOut_50.Enabled = true;
                TBCountOut_50.BackColor = Color.White;
                btnOut_50.Enabled = false;
                btnOut_50.Visible = false;
                txt = TBCountOut_50;
            }
            else if (btn.Name.Equals(btnOut_20.Name))
            {
                TBCountOut_20.Enabled = true;
                BtnIncreaseOut_20.Enabled = true;
                BtnDecreaseOut_20.Enabled = true;
                TBCountOut_20.BackColor = Color.White;
                btnOut_20.Enabled = false;
                btnOut_20.Visible = false;
                txt = TBCountOut_20;
            }
            else if (btn.Name.Equals(btnOut_10.Name))
            {
                TBCountOut_10.Enabled = true;
                BtnIncreaseOut_10.Enabled = true;
                BtnDecreaseOut_10.Enabled = true;
                TBCountOut_10.BackColor = Color.White;
                btnOut_10.Enabled = false;
                btnOut_10.Visible = false;
                txt = TBCountOut_10;
            }
            else if (btn.Name.Equals(btnOut_5.Name))
            {
                TBCountOut_5.Enabled = true;
                BtnIncreaseOut_5.Enabled = true;
                BtnDecreaseOut_5.Enabled = true;
                TBCountOut_5.BackColor = Color.White;
                btnOut_5.Enabled = false;
                btnOut_5.Visible = false;
                txt = TBCountOut_5;
            }
            else if (btn.Name.Equals(btnOut_1.Name))
            {
                TBCountOut_1.Enabled = true;
                BtnIncreaseOut_1.Enabled = true;
                BtnDecreaseOut_1.Enabled = true;
                TBCountOut_1.BackColor = Color.White;
                btnOut_1.Enabled = false;
                btnOut_1.Visible = false;
                txt = TBCountOut_1;
            }
            else if (btn.Name.Equals(btnOut_Quarter.Name))
            {
                TBCountOut_Quarter.Enabled = true;
                BtnIncreaseOut_Quarter.Enabled = true;
                BtnDecreaseOut_Quarter.Enabled = true;
                TBCountOut_Quarter.BackColor = Color.White;
                btnOut_Quarter.Enabled = false;
                btnOut_Quarter.Visible = false;
                txt = TBCountOut_Quarter;
            }
            else if (btn.Name.Equals(btnOut_Dime.Name))
            {
                TBCountOut_Dime.Enabled = true;
                BtnIncreaseOut_Dime.Enabled = true;
                BtnDecreaseOut_Dime.Enabled = true;
                TBCountOut_Dime.BackColor = Color.White;
                btnOut_Dime.Enabled = false;
                btnOut_Dime.Visible = false;
                txt = TBCountOut_Dime;
            }
            else if (btn.Name.Equals(btnOut_Nickel.Name))
            {
                TBCountOut_Nickel.Enabled = true;
                BtnIncreaseOut_Nickel.Enabled = true;
                BtnDecreaseOut_Nickel.Enabled = true;
                TBCountOut_Nickel.BackColor = Color.White;
                btnOut_Nickel.Enabled = false;
                btnOut_Nickel.Visible = false;
                txt = TBCountOut_Nickel;
            }
            else if (btn.Name.Equals(btnOut_Penny.Name))
            {
                TBCountOut_Penny.Enabled = true;
                BtnIncreaseOut_Penny.Enabled = true;
                BtnDecreaseOut_Penny.Enabled = true;
                TBCountOut_Penny.BackColor = Color.White;
                btnOut_Penny.Enabled = false;
                btnOut_Penny.Visible = false;
                txt = TBCountOut_Penny;
            }
        }
        #endregion

        #region "Customized Methods"
        /// <summary>
        /// Writes the In sum, the string AddAmountToTB builds from the ten In boxes, into
        /// TBUpdatedAmt, the box SubmitTrue reads for an In save.
        /// </summary>
        private void SumCulculation()
        {
            TBUpdatedAmt.Text = cashDenominationReserveAmt.AddAmountToTB(TBCount_100,TBCount_50,TBCount_20,TBCount_10,TBCount_5,TBCount_1,TBCount_Quarter, TBCount_Dime,TBCount_Nickle,TBCount_Penny);
        }

        /// <summary>
        /// Writes the Out sum into TBUpdationAmtOut, the box SubmitTrue reads for an Out save.
        /// </summary>
        private void SumCulculationOut()
        {
            TBUpdationAmtOut.Text = cashDenominationReserveAmt.AddAmountToTB(TBCountOut_100, TBCountOut_50, TBCountOut_20, TBCountOut_10, TBCountOut_5, TBCountOut_1, TBCountOut_Quarter, TBCountOut_Dime, TBCountOut_Nickel, TBCountOut_Penny); 
        }

        /// <summary>
        /// Sets only Visible on the ten In enable buttons; Enabled is left as TBText set it.
        /// </summary>
        private void EnableBtn(bool val)
        {
            btn_100.Visible = val;
            btn_50.Visible = val;
            btn_20.Visible = val;
            btn_10.Visible = val;
            btn_5.Visible = val;
            btn_1.Visible = val;
            btn_Quarter.Visible = val;
            btn_Dime.Visible = val;
            btn_Nickle.Visible = val;
            btn_Penny.Visible = val;
        }

        /// <summary>
        /// Out-panel counterpart of EnableBtn, touching only Visible.
        /// </summary>
        private void EnableBtnOut(bool val)
        {
            btnOut_100.Visible = val;
            btnOut_50.Visible = val;
            btnOut_20.Visible = val;
            btnOut_10.Visible = val;
            btnOut_5.Visible = val;
            btnOut_1.Visible = val;
            btnOut_Quarter.Visible = val;
            btnOut_Dime.Visible = val;
            btnOut_Nickel.Visible = val;
            btnOut_Penny.Visible = val;
        }

        /// <summary>
        /// Refreshes from the stored status only in In/Out mode; in plain mode it returns without
        /// doing anything.
        /// </summary>
        private void ReserveStatus()
        {
            if (AppSetting.IsAllowInOut == true)
            {
                InOutStatus Status = RetrieveStatus.VerifyReserve();
                ReserveStatus(Status);
            }
        }

        /// <summary>
        /// Locks the screen into one direction from the stored status. Status 0 means Out, with In
        /// Count disabled; status 1 means In, with Out Count disabled. Both branches hide every
        /// enable button, show who updated last and when, and load the stored total. Any other
        /// value changes nothing.
        /// </summary>
        private void ReserveStatus(InOutStatus Status)
        {
            if (Status.Value == 0)
            {
                BtnInCount.Enabled = false;
                PnlIn.Visible = false;
                PnlOut.Visible = true;
                TBTextOut(btnOut_100);
                EnableBtnOut(false);
                EnableBtn(false);
                int TotalAmount = CashDenomination.GetTotalCashDenomination();
                LBLUpdateBy.Text = "Updated By : " + Status.EmpUpdate;
                LBLUpdateOn.Text = "Updated On : " + Status.DateUpdate;
                // The chained assignment gives the previous amount and the Out sum the same text.
                // This is what makes Submit report no change until Out counts are entered.
                TBPreAmt.Text = TBUpdationAmtOut.Text = Math.Round(((decimal)TotalAmount), 2).ToString();
            }
            else if (Status.Value == 1)
            {
                BtnOutCount.Enabled = false;
                PnlOut.Visible = false;
                PnlIn.Visible = true;
                TBText(btn_100);
                EnableBtnOut(false);
                EnableBtn(false);
                int TotalAmount = CashDenomination.GetTotalCashDenomination();
                LBLUpdateBy.Text = "Updated By : " + Status.EmpUpdate;
                LBLUpdateOn.Text = "Updated On : " + Status.DateUpdate;
                // Same loading for the In branch, although Submit compares TBPreAmt with
                // TBUpdatedAmt there, not with TBUpdationAmtIn.
                TBPreAmt.Text = TBUpdationAmtIn.Text = Math.Round(((decimal)TotalAmount), 2).ToString();
            }
        }

        /// <summary>
        /// Returns the In count box whose Name equals txt's, which is txt itself whenever txt is an
        /// In box.
        /// </summary>
        private TextBox FetchValuetoTextbox()
        {
            if (txt.Name.Equals(TBCount_100.Name))
            {
                return TBCount_100;
            }
            else if (txt.Name.Equals(TBCount_50.Name))
            {
                return TBCount_50;
            }
            else if (txt.Name.Equals(TBCount_20.Name))
            {
                return TBCount_20;
            }
            else if (txt.Name.Equals(TBCount_10.Name))
            {
                return TBCount_10;
            }
            else if (txt.Name.Equals(TBCount_5.Name))
            {
                return TBCount_5;
            }
            else if (txt.Name.Equals(TBCount_1.Name))
            {
                return TBCount_1;
            }
            else if (txt.Name.Equals(TBCount_Quarter.Name))
            {
                return TBCount_Quarter;
            }
            else if (txt.Name.Equals(TBCount_Dime.Name))
            {
                return TBCount_Dime;
            }
            else if (txt.Name.Equals(TBCount_Nickle.Name))
            {
                return TBCount_Nickle;
            }
            else if (txt.Name.Equals(TBCount_Penny.Name))
            {
                return TBCount_Penny;
            }
            // Reached when txt is an Out box or matches no In row. Callers read .Text at once, so
            // they then throw NullReferenceException. A null txt throws earlier, on txt.Name.
            return null;
        }

        /// <summary>
        /// Out-panel counterpart of FetchValuetoTextbox; it returns null for In boxes.
        /// </summary>
        private TextBox FetchValuetoTextboxOut()
        {
            if (txt.Name.Equals(TBCountOut_100.Name))
            {
                return TBCountOut_100;
            }
            else if (txt.Name.Equals(TBCountOut_50.Name))
            {
                return TBCountOut_50;
            }
            else if (txt.Name.Equals(TBCountOut_20.Name))
            {
                return TBCountOut_20;
            }
            else if (txt.Name.Equals(TBCountOut_10.Name))
            {
                return TBCountOut_10;
            }
            else if (txt.Name.Equals(TBCountOut_5.Name))
            {
                return TBCountOut_5;
            }
            else if (txt.Name.Equals(TBCountOut_1.Name))
            {
                return TBCountOut_1;
            }
            else if (txt.Name.Equals(TBCountOut_Quarter.Name))
            {
                return TBCountOut_Quarter;
            }
            else if (txt.Name.Equals(TBCountOut_Dime.Name))
            {
                return TBCountOut_Dime;
            }
            else if (txt.Name.Equals(TBCountOut_Nickel.Name))
            {
                return TBCountOut_Nickel;
            }
            else if (txt.Name.Equals(TBCountOut_Penny.Name))
            {
                return TBCountOut_Penny;
            }
            return null;
        }

        /// <summary>
        /// Forwards the new count to cashDenominationReserveAmt with the In box matching tb. For an
        /// Out box or an unmatched name it does nothing.
        /// </summary>
        private void HiddenInsideCashRecord(TextBox tb, int value)
        {
            if (tb.Name.Equals(TBCount_100.Name))
            {
                cashDenominationReserveAmt.HiddenInsideCashRecord(TBCount_100, value);
            }
            else if (tb.Name.Equals(TBCount_50.Name))
            {
                cashDenominationReserveAmt.HiddenInsideCashRecord(TBCount_50, value);
            }
            else if (tb.Name.Equals(TBCount_20.Name))
            {
                cashDenominationReserveAmt.HiddenInsideCashRecord(TBCount_20, value);
            }
            else if (tb.Name.Equals(TBCount_10.Name))
            {
                cashDenominationReserveAmt.HiddenInsideCashRecord(TBCount_10, value);
            }
            else if (tb.Name.Equals(TBCount_5.Name))
            {
                cashDenominationReserveAmt.HiddenInsideCashRecord(TBCount_5, value);
            }
            else if (tb.Name.Equals(TBCount_1.Name))
            {
                cashDenominationReserveAmt.HiddenInsideCashRecord(TBCount_1, value);
            }
            else if (tb.Name.Equals(TBCount_Quarter.Name))
            {
                cashDenominationReserveAmt.HiddenInsideCashRecord(TBCount_Quarter, value);
            }
            else if (tb.Name.Equals(TBCount_Dime.Name))
            {
                cashDenominationReserveAmt.HiddenInsideCashRecord(TBCount_Dime, value);
            }
            else if (tb.Name.Equals(TBCount_Nickle.Name))
            {
                cashDenominationReserveAmt.HiddenInsideCashRecord(TBCount_Nickle, value);
            }
            else if (tb.Name.Equals(TBCount_Penny.Name))
            {
                cashDenominationReserveAmt.HiddenInsideCashRecord(TBCount_Penny, value);
            }
        }

        /// <summary>
        /// Runs after a save is confirmed. Every amount box is set to the newly stored total, the
        /// reason is cleared and all twenty counts go back to "0".
        /// </summary>
        private void RetriveUpdatedValue()
        {
            int TotalAmount = CashDenomination.GetTotalCashDenomination();
            // The chained assignment gives all four amount boxes the same text; a stored total of
            // 300 shows "300" in each.
            TBPreAmt.Text = TBUpdatedAmt.Text = TBUpdationAmtIn.Text = TBUpdationAmtOut.Text = Math.Round(((decimal)TotalAmount), 2).ToString();
            TBUpdationReason.Text = "";
            ResetValue();
        }
        #endregion

        #region "Saving Methods"
        /// <summary>
        /// Saves the pending count to the reserve fund. The visible panel picks the direction:
        /// PnlIn adds, otherwise the count is removed, and the trailing false sent to OReserveTran
        /// marks the removal. The entered amount is read from TBUpdatedAmt (the In count's sum) or
        /// TBUpdationAmtOut, not from the per-denomination boxes. An existing current record for that direction is
        /// updated; if there is none, a new one is created. Both paths finish with Update, which
        /// writes the log line and refreshes the screen.
        /// </summary>
        private void SubmitTrue()
        {
            // A failed parse leaves the value at 0, so an unreadable previous amount is logged as
            // 0.
            double.TryParse(TBPreAmt.Text, out double TotalPreAmount);
            ReserveDomain ORetrieveReserve = new ReserveDomain();
            if (PnlIn.Visible == true)
            {
                double.TryParse(TBUpdatedAmt.Text, out double UpdationAmtIn);
                // RetrieveReserveFund's true or false result decides between updating the current
                // In record and creating one.
                if (ORetrieveReserve.RetrieveReserveFund(InOutStatus.IsIn_Current))
                {
                    OReserveTran.UpdateReserveFund(Convert.ToDecimal(UpdationAmtIn), TBUpdationReason.Text, employee);
                }
                else
                {
                    OReserveTran.CreateReserveFund(Convert.ToDecimal(UpdationAmtIn), TBUpdationReason.Text, employee);
                }
                // Update logs TBPreAmt as the balance before and the stored balance as the one after.
                Update(TotalPreAmount, (double)ReserveData.Balance(), InOutStatus.IsIn_Current, "added");
            }
            else
            {
                // The Out sum is read from its own box; the In sum in TBUpdatedAmt is ignored on
                // this path.
                double.TryParse(TBUpdationAmtOut.Text, out double UpdationAmtOut);
                if (ORetrieveReserve.RetrieveReserveFund(InOutStatus.IsOut_Current))
                {
                    OReserveTran.UpdateReserveFund(Convert.ToDecimal(UpdationAmtOut), TBUpdationReason.Text, employee, false);
                }
                else
                {
                    OReserveTran.CreateReserveFund(Convert.ToDecimal(UpdationAmtOut), TBUpdationReason.Text, employee, false);
                }
                // The IsOut_Current status puts OUT in the log line, and "removed" selects the
                // withdrawal message in Update.
                Update(TotalPreAmount, (double)ReserveData.Balance(), InOutStatus.IsOut_Current, "removed");
            }
        }

        /// <summary>
        /// Appends one entry to the logged-in employee's log file, tells the user, and reloads the
        /// screen once the dialog returns OK. Prev and Updated are the balances before and after.
        /// CrashOut "added" gives the deposit message; any other value gives the withdrawal
        /// message.
        /// </summary>
        private void Update(double Prev, double Updated, string SWInStatus, string CrashOut)
        {
            // The path is the configured prefix followed by name-id.txt. AppSettings returns null
            // for a missing key, so the ToString call then throws NullReferenceException.
            string sFilePath = ConfigurationManager.AppSettings["ReserveAmtLogPath"].ToString() + FrmLogon.LoginEmployeeName + "-" + FrmLogon.LoginEmployeeId + ".txt";
            string sContent = "";
            string sSpace = Environment.NewLine + Environment.NewLine;
            // Fields are separated by "|". The last amount is the difference between the two
            // balances: a previous 250 and a new balance of 300 log "AMT # UPDATED:50 added".
            sContent += CashierController.RandomNumber(36) + "-" + "UPDATE" + " "
                        + (SWInStatus == InOutStatus.IsIn_Current ? "IN" : "OUT") + " "
                        + System.DateTime.Now.ToString("MMddyyyy").Replace("-", "/")
                        + "|" + System.DateTime.Now.ToString("hh:mm:ss.fff tt").ToUpper()
                        + "|AMT # BEFORE UPDATE:" + Prev
                        + "|AMT # AFTER UPDATE:" + Updated
                        + "|AMT # UPDATED:" + (Updated - Prev) + " " + CrashOut;

            // An empty reason is logged as "No Specific Reason" instead of being left blank.
            if (TBUpdationReason.Text != "")
            {
                sContent += "|" + "Reason for updating cashier reserve fund" + TBUpdationReason.Text;
            }
            else
            {
                sContent += "|" + "Reason for updating cashier reserve fund " + "No Specific Reason";
            }
            // Two newlines leave a blank line between entries in the file.
            sContent += sSpace;
            // Creates the log folder if it is missing, so the first entry on a new machine does
            // not fail on a missing directory.
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(sFilePath)));
            // AppendText creates the file if needed and otherwise writes at its end, so earlier
            // entries are kept.
            using (StreamWriter sw = File.AppendText(sFilePath))
            {
                sw.Write(sContent);
                sw.Close();
            }
            if (CrashOut == "added")
            {
                FrmMessageCommon Message = new FrmMessageCommon("Entered Amount sucessfully added to cashier fund!", FrmMessageCommon.StatusType.Success, false);
                // The screen is refreshed only when the dialog returns OK; any other result leaves
                // the old amounts and counts on screen.
                if (Message.ShowDialog() == DialogResult.OK)
                {
                    RetriveUpdatedValue();
                    LBLUpdateBy.Text = "Update By :" + FrmLogon.LoginEmployeeName;
                    LBLUpdateOn.Text = "Updated On : " + System.DateTime.Now;
                }
            }
            else
            {
                FrmMessageCommon Message = new FrmMessageCommon("Withdrawn Amount sucessfully removed from cashier fund!", FrmMessageCommon.StatusType.Success, false);
                if (Message.ShowDialog() == DialogResult.OK)
                {
                    RetriveUpdatedValue();
                    LBLUpdateBy.Text = "Update By :" + FrmLogon.LoginEmployeeName;
                    LBLUpdateOn.Text = "Updated On : " + System.DateTime.Now;
                }
            }
        }

        public void WriteToTextFile()
        {
            // Delegates to AuditReserveReport.ReadResTranToday; this control passes nothing to it.
            AuditReserveReport.ReadResTranToday();
        }

        private void ResetValue()
        {
            // One chained assignment sets all twenty count boxes, In and Out, to "0". Sums are not
            // recomputed here, so callers set them themselves, as RetriveUpdatedValue does.
            TBCount_100.Text = TBCount_50.Text = TBCount_20.Text = TBCount_10.Text = TBCount_5.Text = TBCount_1.Text = TBCount_Quarter.Text = TBCount_Dime.Text = TBCount_Nickle.Text = TBCount_Penny.Text =
            TBCountOut_100.Text = TBCountOut_50.Text = TBCountOut_20.Text = TBCountOut_10.Text = TBCountOut_5.Text = TBCountOut_1.Text = TBCountOut_Quarter.Text = TBCountOut_Dime.Text = TBCountOut_Nickel.Text = TBCountOut_Penny.Text = "0";
        }
        #endregion

        #region "Designer"
        /// <summary>
        /// Builds the controls and wires the handlers. Each row's "o" button goes to Counter_Enable
        /// or CounterOut_Enable, "+" to its panel's Increament handler and "-" to its Decreament
        /// handler. Both panels start hidden, and every count box starts disabled at "0". TBText,
        /// FetchValuetoTextbox and HiddenInsideCashRecord find rows by the Name strings set here,
        /// so each name must stay unique.
        /// </summary>
        private void InitializeComponent()
        {
            this.LBLUpdateOn = new Label();
            this.label14 = new Label();
            this.LBLUpdateBy = new Label();
            this.label10 = new Label();
            this.label8 = new Label();
            this.TBUpdatedAmt = new TextBox();
            this.panel12 = new Panel();
            this.TBCount_Dime = new TextBox();
            this.btn_Dime = new Button();
            this.BtnDecrease_Dime = new Button();
            this.BtnIncrease_Dime = new Button();
            this.label7 = new Label();
            this.panel11 = new Panel();
            this.TBCount_10 = new TextBox();
            this.button2 = new Button();
            this.btn_10 = new Button();
            this.BtnDecrease_10 = new Button();
            this.BtnIncrease_10 = new Button();
            this.label17 = new Label();
            this.panel9 = new Panel();
            this.TBCount_20 = new TextBox();
            this.btn_20 = new Button();
            this.BtnDecrease_20 = new Button();
            this.BtnIncrease_20 = new Button();
            this.label15 = new Label();
            this.panel7 = new Panel();
            this.TBCount_50 = new TextBox();
            this.btn_50 = new Button();
            this.BtnDecrease_50 = new Button();
            this.BtnIncrease_50 = new Button();
            this.label13 = new Label();
            this.panel4 = new Panel();
            this.TBCount_Nickle = new TextBox();
            this.btn_Nickle = new Button();
            this.BtnDecrease_Nickle = new Button();
            this.BtnIncrease_Nickle = new Button();
            this.label5 = new Label();
            this.panel5 = new Panel();
            this.TBCount_100 = new TextBox();
            this.btn_100 = new Button();
            this.BtnDecrease_100 = new Button();
            this.BtnIncrease_100 = new Button();
            this.label11 = new Label();
            this.panel6 = new Panel();
            this.TBCount_1 = new TextBox();
            this.btn_1 = new Button();
            this.BtnDecrease_1 = new Button();
            this.BtnIncrease_1 = new Button();
            this.label21 = new Label();
            this.panel10 = new Panel();
            this.TBCount_5 = new TextBox();
            this.btn_5 = new Button();
            this.BtnDecrease_5 = new Button();
            this.BtnIncrease_5 = new Button();
            this.lbl5 = new Label();
            this.panel13 = new Panel();
            this.TBCount_Quarter = new TextBox();
            this.btn_Quarter = new Button();
            this.BtnDecrease_Quarter = new Button();
            this.BtnIncrease_Quarter = new Button();
            this.label9 = new Label();
            this.panel14 = new Panel();
            this.TBCount_Penny = new TextBox();
            this.btn_Penny = new Button();
            this.BtnDecrease_Penny = new Button();
            this.label6 = new Label();
            this.BtnIncrease_Penny = new Button();
            this.label3 = new Label();
            this.label4 = new Label();
            this.BtnSubmit = new Button();
            this.BtnCancel = new Button();
            this.label2 = new Label();
            this.label1 = new Label();
            this.TBPreAmt = new TextBox();
            this.label18 = new Label();
            this.PnlIn = new Panel();
            this.PnlOut = new Panel();
            this.panel2 = new Panel();
            this.TBCountOut_100 = new TextBox();
            this.btnOut_100 = new Button();
            this.BtnDecreaseOut_100 = new Button();
            this.BtnIncreaseOut_100 = new Button();
            this.label20 = new Label();
            this.panel3 = new Panel();
            this.TBCountOut_Penny = new TextBox();
            this.btnOut_Penny = new Button();
            this.BtnDecreaseOut_Penny = new Button();
            this.label22 = new Label();
            this.BtnIncreaseOut_Penny = new Button();
            this.panel8 = new Panel();
            this.TBCountOut_Quarter = new TextBox();
            this.btnOut_Quarter = new Button();
            this.BtnDecreaseOut_Quarter = new Button();
            this.BtnIncreaseOut_Quarter = new Button();
            this.label23 = new Label();
            this.panel15 = new Panel();
            this.TBCountOut_5 = new TextBox();
            this.btnOut_5 = new Button();
            this.BtnDecreaseOut_5 = new Button();
            this.BtnIncreaseOut_5 = new Button();
            this.label24 = new Label();
            this.panel16 = new Panel();
            this.TBCountOut_1 = new TextBox();
            this.btnOut_1 = new Button();
            this.BtnDecreaseOut_1 = new Button();
            this.BtnIncreaseOut_1 = new Button();
            this.label25 = new Label();
            this.panel17 = new Panel();
            this.TBCountOut_Nickel = new TextBox();
            this.btnOut_Nickel = new Button();
            this.BtnDecreaseOut_Nickel = new Button();
            this.BtnIncreaseOut_Nickel = new Button();
            this.label26 = new Label();
            this.panel18 = new Panel();
            this.TBCountOut_50 = new TextBox();
            this.btnOut_50 = new Button();
            this.BtnDecreaseOut_50 = new Button();
            this.BtnIncreaseOut_50 = new Button();
            this.label27 = new Label();
            this.panel19 = new Panel();
            this.TBCountOut_20 = new TextBox();
            this.btnOut_20 = new Button();
            this.BtnDecreaseOut_20 = new Button();
            this.BtnIncreaseOut_20 = new Button();
            this.label28 = new Label();
            this.panel20 = new Panel();
            this.TBCountOut_10 = new TextBox();
            this.button29 = new Button();
            this.btnOut_10 = new Button();
            this.BtnDecreaseOut_10 = new Button();
            this.BtnIncreaseOut_10 = new Button();
            this.label29 = new Label();
            this.panel21 = new Panel();
            this.TBCountOut_Dime = new TextBox();
            this.btnOut_Dime = new Button();
            this.BtnDecreaseOut_Dime = new Button();
            this.BtnIncreaseOut_Dime = new Button();
            this.label30 = new Label();
            this.TBUpdationAmtIn = new TextBox();
            this.label12 = new Label();
            this.TBUpdationAmtOut = new TextBox();
            this.label16 = new Label();
            this.BtnInCount = new Button();
            this.BtnOutCount = new Button();
            this.label19 = new Label();
            this.TBUpdationReason = new TextBox();
            this.label31 = new Label();
            this.panel12.SuspendLayout();
            this.panel11.SuspendLayout();
            this.panel9.SuspendLayout();
            this.panel7.SuspendLayout();
            this.panel4.SuspendLayout();
            this.panel5.SuspendLayout();
            this.panel6.SuspendLayout();
            this.panel10.SuspendLayout();
            this.panel13.SuspendLayout();
            this.panel14.SuspendLayout();
            this.PnlIn.SuspendLayout();
            this.PnlOut.SuspendLayout();
            this.panel2.SuspendLayout();
            this.panel3.SuspendLayout();
            this.panel8.SuspendLayout();
            this.panel15.SuspendLayout();
            this.panel16.SuspendLayout();
            this.panel17.SuspendLayout();
            this.panel18.SuspendLayout();
            this.panel19.SuspendLayout();
            this.panel20.SuspendLayout();
            this.panel21.SuspendLayout();
            this.SuspendLayout();
            // 
            // LBLUpdateOn
            // 
            this.LBLUpdateOn.Font = new Font("Microsoft Sans Serif", 10F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.LBLUpdateOn.ForeColor = Color.OrangeRed;
            this.LBLUpdateOn.Location = new Point(720, 400);
            this.LBLUpdateOn.Name = "LBLUpdateOn";
            this.LBLUpdateOn.Size = new Size(147, 23);
            this.LBLUpdateOn.TabIndex = 58;
            this.LBLUpdateOn.Text = "Update On";
            this.LBLUpdateOn.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // label14
            // 
            this.label14.Font = new Font("Microsoft Sans Serif", 10F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.label14.ForeColor = Color.OrangeRed;
            this.label14.Location = new Point(614, 401);
            this.label14.Name = "label14";
            this.label14.Size = new Size(111, 23);
            this.label14.TabIndex = 57;
            this.label14.Text = "Updation On";
            this.label14.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // LBLUpdateBy
            // 
            this.LBLUpdateBy.Font = new Font("Microsoft Sans Serif", 10F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.LBLUpdateBy.ForeColor = Color.OrangeRed;
            this.LBLUpdateBy.Location = new Point(709, 366);
            this.LBLUpdateBy.Name = "LBLUpdateBy";
            this.LBLUpdateBy.Size = new Size(154, 23);
            this.LBLUpdateBy.TabIndex = 60;
            this.LBLUpdateBy.Text = "Updation By";
            this.LBLUpdateBy.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // label10
            // 
            this.label10.Font = new Font("Microsoft Sans Serif", 10F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.label10.ForeColor = Color.OrangeRed;
            this.label10.Location = new Point(614, 366);
            this.label10.Name = "label10";
            this.label10.Size = new Size(116, 23);
            this.label10.TabIndex = 59;
            this.label10.Text = "Updation By";
            this.label10.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // label8
            // 
            this.label8.Font = new Font("Microsoft Sans Serif", 10F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.label8.ForeColor = Color.OrangeRed;
            this.label8.Location = new Point(633, 202);
            this.label8.Name = "label8";
            this.label8.Size = new Size(211, 23);
            this.label8.TabIndex = 56;
            this.label8.Text = "After Updation Amount";
            this.label8.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // TBUpdatedAmt
            // 
            this.TBUpdatedAmt.BackColor = Color.White;
            this.TBUpdatedAmt.BorderStyle = BorderStyle.FixedSingle;
            this.TBUpdatedAmt.Enabled = false;
            this.TBUpdatedAmt.Font = new Font("Times New Roman", 18F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBUpdatedAmt.ForeColor = Color.OrangeRed;
            this.TBUpdatedAmt.Location = new Point(633, 235);
            this.TBUpdatedAmt.Margin = new Padding(0);
            this.TBUpdatedAmt.Name = "TBUpdatedAmt";
            this.TBUpdatedAmt.Size = new Size(211, 35);
            this.TBUpdatedAmt.TabIndex = 55;
            this.TBUpdatedAmt.Text = "\r\n0";
            this.TBUpdatedAmt.TextAlign = HorizontalAlignment.Right;
            // 
            // panel12
            // 
            this.panel12.BorderStyle = BorderStyle.FixedSingle;
            this.panel12.Controls.Add(this.TBCount_Dime);
            this.panel12.Controls.Add(this.btn_Dime);
            this.panel12.Controls.Add(this.BtnDecrease_Dime);
            this.panel12.Controls.Add(this.BtnIncrease_Dime);
            this.panel12.Controls.Add(this.label7);
            this.panel12.Location = new Point(298, 140);
            this.panel12.Margin = new Padding(1);
            this.panel12.Name = "panel12";
            this.panel12.Size = new Size(282, 54);
            this.panel12.TabIndex = 54;
            // 
            // TBCount_Dime
            // 
            this.TBCount_Dime.BorderStyle = BorderStyle.FixedSingle;
            this.TBCount_Dime.Enabled = false;
            this.TBCount_Dime.Font = new Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBCount_Dime.ForeColor = Color.OrangeRed;
            this.TBCount_Dime.Location = new Point(74, 13);
            this.TBCount_Dime.MaximumSize = new Size(40, 30);
            this.TBCount_Dime.MinimumSize = new Size(40, 30);
            this.TBCount_Dime.Name = "TBCount_Dime";
            this.TBCount_Dime.Size = new Size(40, 29);
            this.TBCount_Dime.TabIndex = 24;
            this.TBCount_Dime.Text = "0";
            this.TBCount_Dime.TextAlign = HorizontalAlignment.Center;
            // 
            // btn_Dime
            // 
            this.btn_Dime.BackColor = Color.MediumOrchid;
            this.btn_Dime.FlatStyle = FlatStyle.Flat;
            this.btn_Dime.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.btn_Dime.ForeColor = Color.White;
            this.btn_Dime.Location = new Point(226, 7);
            this.btn_Dime.Margin = new Padding(0);
            this.btn_Dime.Name = "btn_Dime";
            this.btn_Dime.Size = new Size(50, 41);
            this.btn_Dime.TabIndex = 19;
            this.btn_Dime.Text = "o";
            this.btn_Dime.UseVisualStyleBackColor = false;
            this.btn_Dime.Click += new EventHandler(this.Counter_Enable);
            // 
            // BtnDecrease_Dime
            // 
            this.BtnDecrease_Dime.BackColor = Color.LightCoral;
            this.BtnDecrease_Dime.FlatStyle = FlatStyle.Flat;
            this.BtnDecrease_Dime.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecrease_Dime.ForeColor = Color.White;
            this.BtnDecrease_Dime.Location = new Point(173, 5);
            this.BtnDecrease_Dime.Margin = new Padding(0);
            this.BtnDecrease_Dime.Name = "BtnDecrease_Dime";
            this.BtnDecrease_Dime.Size = new Size(50, 41);
            this.BtnDecrease_Dime.TabIndex = 22;
            this.BtnDecrease_Dime.Text = "-";
            this.BtnDecrease_Dime.UseVisualStyleBackColor = false;
            this.BtnDecrease_Dime.Click += new EventHandler(this.Counter_Decreament);
            // 
            // BtnIncrease_Dime
            // 
            this.BtnIncrease_Dime.BackColor = Color.DeepSkyBlue;
            this.BtnIncrease_Dime.FlatStyle = FlatStyle.Flat;
            this.BtnIncrease_Dime.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncrease_Dime.ForeColor = Color.White;
            this.BtnIncrease_Dime.Location = new Point(119, 7);
            this.BtnIncrease_Dime.Margin = new Padding(0);
            this.BtnIncrease_Dime.Name = "BtnIncrease_Dime";
            this.BtnIncrease_Dime.Size = new Size(50, 41);
            this.BtnIncrease_Dime.TabIndex = 21;
            this.BtnIncrease_Dime.Text = "+";
            this.BtnIncrease_Dime.UseVisualStyleBackColor = false;
            this.BtnIncrease_Dime.Click += new EventHandler(this.Counter_Increament);
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Font = new Font("Segoe UI", 15F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.label7.ForeColor = Color.OrangeRed;
            this.label7.Location = new Point(-2, 9);
            this.label7.Name = "label7";
            this.label7.Size = new Size(58, 28);
            this.label7.TabIndex = 23;
            this.label7.Text = "Dime";
            // 
            // panel11
            // 
            this.panel11.BorderStyle = BorderStyle.FixedSingle;
            this.panel11.Controls.Add(this.TBCount_10);
            this.panel11.Controls.Add(this.button2);
            this.panel11.Controls.Add(this.btn_10);
            this.panel11.Controls.Add(this.BtnDecrease_10);
            this.panel11.Controls.Add(this.BtnIncrease_10);
            this.panel11.Controls.Add(this.label17);
            this.panel11.Location = new Point(4, 207);
            this.panel11.Margin = new Padding(1);
            this.panel11.Name = "panel11";
            this.panel11.Size = new Size(282, 54);
            this.panel11.TabIndex = 53;
            // 
            // TBCount_10
            // 
            this.TBCount_10.BorderStyle = BorderStyle.FixedSingle;
            this.TBCount_10.Enabled = false;
            this.TBCount_10.Font = new Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBCount_10.ForeColor = Color.OrangeRed;
            this.TBCount_10.Location = new Point(65, 11);
            this.TBCount_10.MaximumSize = new Size(40, 30);
            this.TBCount_10.MinimumSize = new Size(40, 30);
            this.TBCount_10.Name = "TBCount_10";
            this.TBCount_10.Size = new Size(40, 29);
            this.TBCount_10.TabIndex = 24;
            this.TBCount_10.Text = "0";
            this.TBCount_10.TextAlign = HorizontalAlignment.Center;
            // 
            // button2
            // 
            this.button2.BackColor = Color.MediumOrchid;
            this.button2.FlatStyle = FlatStyle.Flat;
            this.button2.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.button2.ForeColor = Color.White;
            this.button2.Location = new Point(223, -189);
            this.button2.Margin = new Padding(0);
            this.button2.Name = "button2";
            this.button2.Size = new Size(50, 41);
            this.button2.TabIndex = 19;
            this.button2.Text = "o";
            this.button2.UseVisualStyleBackColor = false;
            // 
            // btn_10
            // 
            this.btn_10.BackColor = Color.MediumOrchid;
            this.btn_10.FlatStyle = FlatStyle.Flat;
            this.btn_10.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.btn_10.ForeColor = Color.White;
            this.btn_10.Location = new Point(222, 6);
            this.btn_10.Margin = new Padding(0);
            this.btn_10.Name = "btn_10";
            this.btn_10.Size = new Size(50, 41);
            this.btn_10.TabIndex = 19;
            this.btn_10.Text = "o";
            this.btn_10.UseVisualStyleBackColor = false;
            this.btn_10.Click += new EventHandler(this.Counter_Enable);
            // 
            // BtnDecrease_10
            // 
            this.BtnDecrease_10.BackColor = Color.LightCoral;
            this.BtnDecrease_10.FlatStyle = FlatStyle.Flat;
            this.BtnDecrease_10.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecrease_10.ForeColor = Color.White;
            this.BtnDecrease_10.Location = new Point(167, 6);
            this.BtnDecrease_10.Margin = new Padding(0);
            this.BtnDecrease_10.Name = "BtnDecrease_10";
            this.BtnDecrease_10.Size = new Size(50, 41);
            this.BtnDecrease_10.TabIndex = 22;
            this.BtnDecrease_10.Text = "-";
            this.BtnDecrease_10.UseVisualStyleBackColor = false;
            this.BtnDecrease_10.Click += new EventHandler(this.Counter_Decreament);
            // 
            // BtnIncrease_10
            // 
            this.BtnIncrease_10.BackColor = Color.DeepSkyBlue;
            this.BtnIncrease_10.FlatStyle = FlatStyle.Flat;
            this.BtnIncrease_10.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncrease_10.ForeColor = Color.White;
            this.BtnIncrease_10.Location = new Point(112, 6);
            this.BtnIncrease_10.Margin = new Padding(0);
            this.BtnIncrease_10.Name = "BtnIncrease_10";
            this.BtnIncrease_10.Size = new Size(50, 41);
            this.BtnIncrease_10.TabIndex = 21;
            this.BtnIncrease_10.Text = "+";
            this.BtnIncrease_10.UseVisualStyleBackColor = false;
            this.BtnIncrease_10.Click += new EventHandler(this.Counter_Increament);
            // 
            // label17
            // 
            this.label17.AutoSize = true;
            this.label17.Font = new Font("Segoe UI", 15F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.label17.ForeColor = Color.OrangeRed;
            this.label17.Location = new Point(-2, 9);
            this.label17.Name = "label17";
            this.label17.Size = new Size(45, 28);
            this.label17.TabIndex = 23;
            this.label17.Text = "$10";
            // 
            // panel9
            // 
            this.panel9.BorderStyle = BorderStyle.FixedSingle;
            this.panel9.Controls.Add(this.TBCount_20);
            this.panel9.Controls.Add(this.btn_20);
            this.panel9.Controls.Add(this.BtnDecrease_20);
            this.panel9.Controls.Add(this.BtnIncrease_20);
            this.panel9.Controls.Add(this.label15);
            this.panel9.Location = new Point(4, 140);
            this.panel9.Margin = new Padding(1);
            this.panel9.Name = "panel9";
            this.panel9.Size = new Size(282, 54);
            this.panel9.TabIndex = 51;
            // 
            // TBCount_20
            // 
            this.TBCount_20.BorderStyle = BorderStyle.FixedSingle;
            this.TBCount_20.Enabled = false;
            this.TBCount_20.Font = new Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBCount_20.ForeColor = Color.OrangeRed;
            this.TBCount_20.Location = new Point(65, 13);
            this.TBCount_20.MaximumSize = new Size(40, 30);
            this.TBCount_20.MinimumSize = new Size(40, 30);
            this.TBCount_20.Name = "TBCount_20";
            this.TBCount_20.Size = new Size(40, 29);
            this.TBCount_20.TabIndex = 24;
            this.TBCount_20.Text = "0";
            this.TBCount_20.TextAlign = HorizontalAlignment.Center;
            // 
            // btn_20
            // 
            this.btn_20.BackColor = Color.MediumOrchid;
            this.btn_20.FlatStyle = FlatStyle.Flat;
            this.btn_20.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.btn_20.ForeColor = Color.White;
            this.btn_20.Location = new Point(222, 7);
            this.btn_20.Margin = new Padding(0);
            this.btn_20.Name = "btn_20";
            this.btn_20.Size = new Size(50, 41);
            this.btn_20.TabIndex = 19;
            this.btn_20.Text = "o";
            this.btn_20.UseVisualStyleBackColor = false;
            this.btn_20.Click += new EventHandler(this.Counter_Enable);
            // 
            // BtnDecrease_20
            // 
            this.BtnDecrease_20.BackColor = Color.LightCoral;
            this.BtnDecrease_20.FlatStyle = FlatStyle.Flat;
            this.BtnDecrease_20.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecrease_20.ForeColor = Color.White;
            this.BtnDecrease_20.Location = new Point(167, 7);
            this.BtnDecrease_20.Margin = new Padding(0);
            this.BtnDecrease_20.Name = "BtnDecrease_20";
            this.BtnDecrease_20.Size = new Size(50, 41);
            this.BtnDecrease_20.TabIndex = 22;
            this.BtnDecrease_20.Text = "-";
            this.BtnDecrease_20.UseVisualStyleBackColor = false;
            this.BtnDecrease_20.Click += new EventHandler(this.Counter_Decreament);
            // 
            // BtnIncrease_20
            // 
            this.BtnIncrease_20.BackColor = Color.DeepSkyBlue;
            this.BtnIncrease_20.FlatStyle = FlatStyle.Flat;
            this.BtnIncrease_20.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncrease_20.ForeColor = Color.White;
            this.BtnIncrease_20.Location = new Point(112, 7);
            this.BtnIncrease_20.Margin = new Padding(0);
            this.BtnIncrease_20.Name = "BtnIncrease_20";
            this.BtnIncrease_20.Size = new Size(50, 41);
            this.BtnIncrease_20.TabIndex = 21;
            this.BtnIncrease_20.Text = "+";
            this.BtnIncrease_20.UseVisualStyleBackColor = false;
            this.BtnIncrease_20.Click += new EventHandler(this.Counter_Increament);
            // 
            // label15
            // 
            this.label15.AutoSize = true;
            this.label15.Font = new Font("Segoe UI", 15F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.label15.ForeColor = Color.OrangeRed;
            this.label15.Location = new Point(-2, 9);
            this.label15.Name = "label15";
            this.label15.Size = new Size(45, 28);
            this.label15.TabIndex = 23;
            this.label15.Text = "$20";
            // 
            // panel7
            // 
            this.panel7.BorderStyle = BorderStyle.FixedSingle;
            this.panel7.Controls.Add(this.TBCount_50);
            this.panel7.Controls.Add(this.btn_50);
            this.panel7.Controls.Add(this.BtnDecrease_50);
            this.panel7.Controls.Add(this.BtnIncrease_50);
            this.panel7.Controls.Add(this.label13);
            this.panel7.Location = new Point(4, 73);
            this.panel7.Margin = new Padding(1);
            this.panel7.Name = "panel7";
            this.panel7.Size = new Size(282, 54);
            this.panel7.TabIndex = 50;
            // 
            // TBCount_50
            // 
            this.TBCount_50.BorderStyle = BorderStyle.FixedSingle;
            this.TBCount_50.Enabled = false;
            this.TBCount_50.Font = new Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBCount_50.ForeColor = Color.OrangeRed;
            this.TBCount_50.Location = new Point(65, 11);
            this.TBCount_50.MaximumSize = new Size(40, 30);
            this.TBCount_50.MinimumSize = new Size(40, 30);
            this.TBCount_50.Name = "TBCount_50";
            this.TBCount_50.Size = new Size(40, 29);
            this.TBCount_50.TabIndex = 24;
            this.TBCount_50.Text = "0";
            this.TBCount_50.TextAlign = HorizontalAlignment.Center;
            // 
            // btn_50
            // 
            this.btn_50.BackColor = Color.MediumOrchid;
            this.btn_50.FlatStyle = FlatStyle.Flat;
            this.btn_50.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.btn_50.ForeColor = Color.White;
            this.btn_50.Location = new Point(221, 6);
            this.btn_50.Margin = new Padding(0);
            this.btn_50.Name = "btn_50";
            this.btn_50.Size = new Size(50, 41);
            this.btn_50.TabIndex = 19;
            this.btn_50.Text = "o";
            this.btn_50.UseVisualStyleBackColor = false;
            this.btn_50.Click += new EventHandler(this.Counter_Enable);
            // 
            // BtnDecrease_50
            // 
            this.BtnDecrease_50.BackColor = Color.LightCoral;
            this.BtnDecrease_50.FlatStyle = FlatStyle.Flat;
            this.BtnDecrease_50.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecrease_50.ForeColor = Color.White;
            this.BtnDecrease_50.Location = new Point(167, 5);
            this.BtnDecrease_50.Margin = new Padding(0);
            this.BtnDecrease_50.Name = "BtnDecrease_50";
            this.BtnDecrease_50.Size = new Size(50, 41);
            this.BtnDecrease_50.TabIndex = 22;
            this.BtnDecrease_50.Text = "-";
            this.BtnDecrease_50.UseVisualStyleBackColor = false;
            this.BtnDecrease_50.Click += new EventHandler(this.Counter_Decreament);
            // 
            // BtnIncrease_50
            // 
            this.BtnIncrease_50.BackColor = Color.DeepSkyBlue;
            this.BtnIncrease_50.FlatStyle = FlatStyle.Flat;
            this.BtnIncrease_50.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncrease_50.ForeColor = Color.White;
            this.BtnIncrease_50.Location = new Point(112, 5);
            this.BtnIncrease_50.Margin = new Padding(0);
            this.BtnIncrease_50.Name = "BtnIncrease_50";
            this.BtnIncrease_50.Size = new Size(50, 41);
            this.BtnIncrease_50.TabIndex = 21;
            this.BtnIncrease_50.Text = "+";
            this.BtnIncrease_50.UseVisualStyleBackColor = false;
            this.BtnIncrease_50.Click += new EventHandler(this.Counter_Increament);
            // 
            // label13
            // 
            this.label13.AutoSize = true;
            this.label13.Font = new Font("Segoe UI", 15F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.label13.ForeColor = Color.OrangeRed;
            this.label13.Location = new Point(-1, 9);
            this.label13.Name = "label13";
            this.label13.Size = new Size(45, 28);
            this.label13.TabIndex = 23;
            this.label13.Text = "$50";
            // 
            // panel4
            // 
            this.panel4.BorderStyle = BorderStyle.FixedSingle;
            this.panel4.Controls.Add(this.TBCount_Nickle);
            this.panel4.Controls.Add(this.btn_Nickle);
            this.panel4.Controls.Add(this.BtnDecrease_Nickle);
            this.panel4.Controls.Add(this.BtnIncrease_Nickle);
            this.panel4.Controls.Add(this.label5);
            this.panel4.Location = new Point(298, 207);
            this.panel4.Margin = new Padding(1);
            this.panel4.Name = "panel4";
            this.panel4.Size = new Size(282, 57);
            this.panel4.TabIndex = 47;
            // 
            // TBCount_Nickle
            // 
            this.TBCount_Nickle.BorderStyle = BorderStyle.FixedSingle;
            this.TBCount_Nickle.Enabled = false;
            this.TBCount_Nickle.Font = new Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBCount_Nickle.ForeColor = Color.OrangeRed;
            this.TBCount_Nickle.Location = new Point(75, 12);
            this.TBCount_Nickle.MaximumSize = new Size(40, 30);
            this.TBCount_Nickle.MinimumSize = new Size(40, 30);
            this.TBCount_Nickle.Name = "TBCount_Nickle";
            this.TBCount_Nickle.Size = new Size(40, 29);
            this.TBCount_Nickle.TabIndex = 24;
            this.TBCount_Nickle.Text = "0";
            this.TBCount_Nickle.TextAlign = HorizontalAlignment.Center;
            // 
            // btn_Nickle
            // 
            this.btn_Nickle.BackColor = Color.MediumOrchid;
            this.btn_Nickle.FlatStyle = FlatStyle.Flat;
            this.btn_Nickle.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.btn_Nickle.ForeColor = Color.White;
            this.btn_Nickle.Location = new Point(228, 8);
            this.btn_Nickle.Margin = new Padding(0);
            this.btn_Nickle.Name = "btn_Nickle";
            this.btn_Nickle.Size = new Size(50, 41);
            this.btn_Nickle.TabIndex = 19;
            this.btn_Nickle.Text = "o";
            this.btn_Nickle.UseVisualStyleBackColor = false;
            this.btn_Nickle.Click += new EventHandler(this.Counter_Enable);
            // 
            // BtnDecrease_Nickle
            // 
            this.BtnDecrease_Nickle.BackColor = Color.LightCoral;
            this.BtnDecrease_Nickle.FlatStyle = FlatStyle.Flat;
            this.BtnDecrease_Nickle.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecrease_Nickle.ForeColor = Color.White;
            this.BtnDecrease_Nickle.Location = new Point(173, 6);
            this.BtnDecrease_Nickle.Margin = new Padding(0);
            this.BtnDecrease_Nickle.Name = "BtnDecrease_Nickle";
            this.BtnDecrease_Nickle.Size = new Size(50, 41);
            this.BtnDecrease_Nickle.TabIndex = 19;
            this.BtnDecrease_Nickle.Text = "-";
            this.BtnDecrease_Nickle.UseVisualStyleBackColor = false;
            this.BtnDecrease_Nickle.Click += new EventHandler(this.Counter_Decreament);
            // 
            // BtnIncrease_Nickle
            // 
            this.BtnIncrease_Nickle.BackColor = Color.DeepSkyBlue;
            this.BtnIncrease_Nickle.FlatStyle = FlatStyle.Flat;
            this.BtnIncrease_Nickle.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncrease_Nickle.ForeColor = Color.White;
            this.BtnIncrease_Nickle.Location = new Point(119, 6);
            this.BtnIncrease_Nickle.Margin = new Padding(0);
            this.BtnIncrease_Nickle.Name = "BtnIncrease_Nickle";
            this.BtnIncrease_Nickle.Size = new Size(50, 41);
            this.BtnIncrease_Nickle.TabIndex = 18;
            this.BtnIncrease_Nickle.Text = "+";
            this.BtnIncrease_Nickle.UseVisualStyleBackColor = false;
            this.BtnIncrease_Nickle.Click += new EventHandler(this.Counter_Increament);
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Font = new Font("Segoe UI", 15F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.label5.ForeColor = Color.OrangeRed;
            this.label5.Location = new Point(-2, 10);
            this.label5.Name = "label5";
            this.label5.Size = new Size(66, 28);
            this.label5.TabIndex = 23;
            this.label5.Text = "Nickle";
            // 
            // panel5
            // 
            this.panel5.BorderStyle = BorderStyle.FixedSingle;
            this.panel5.Controls.Add(this.TBCount_100);
            this.panel5.Controls.Add(this.btn_100);
            this.panel5.Controls.Add(this.BtnDecrease_100);
            this.panel5.Controls.Add(this.BtnIncrease_100);
            this.panel5.Controls.Add(this.label11);
            this.panel5.ForeColor = Color.Red;
            this.panel5.Location = new Point(4, 5);
            this.panel5.Margin = new Padding(1);
            this.panel5.Name = "panel5";
            this.panel5.Size = new Size(282, 54);
            this.panel5.TabIndex = 46;
            // 
            // TBCount_100
            // 
            this.TBCount_100.BackColor = Color.White;
            this.TBCount_100.BorderStyle = BorderStyle.FixedSingle;
            this.TBCount_100.Enabled = false;
            this.TBCount_100.Font = new Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBCount_100.ForeColor = Color.OrangeRed;
            this.TBCount_100.Location = new Point(65, 13);
            this.TBCount_100.MaximumSize = new Size(40, 30);
            this.TBCount_100.MinimumSize = new Size(40, 30);
            this.TBCount_100.Name = "TBCount_100";
            this.TBCount_100.Size = new Size(40, 29);
            this.TBCount_100.TabIndex = 24;
            this.TBCount_100.Text = "0";
            this.TBCount_100.TextAlign = HorizontalAlignment.Center;
            // 
            // btn_100
            // 
            this.btn_100.BackColor = Color.MediumOrchid;
            this.btn_100.FlatStyle = FlatStyle.Flat;
            this.btn_100.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.btn_100.ForeColor = Color.White;
            this.btn_100.Location = new Point(222, 9);
            this.btn_100.Margin = new Padding(0);
            this.btn_100.Name = "btn_100";
            this.btn_100.Size = new Size(50, 41);
            this.btn_100.TabIndex = 19;
            this.btn_100.Text = "o";
            this.btn_100.UseVisualStyleBackColor = false;
            this.btn_100.Click += new EventHandler(this.Counter_Enable);
            // 
            // BtnDecrease_100
            // 
            this.BtnDecrease_100.BackColor = Color.LightCoral;
            this.BtnDecrease_100.FlatStyle = FlatStyle.Flat;
            this.BtnDecrease_100.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecrease_100.ForeColor = Color.White;
            this.BtnDecrease_100.Location = new Point(167, 9);
            this.BtnDecrease_100.Margin = new Padding(0);
            this.BtnDecrease_100.Name = "BtnDecrease_100";
            this.BtnDecrease_100.Size = new Size(50, 41);
            this.BtnDecrease_100.TabIndex = 19;
            this.BtnDecrease_100.Text = "-";
            this.BtnDecrease_100.UseVisualStyleBackColor = false;
            this.BtnDecrease_100.Click += new EventHandler(this.Counter_Decreament);
            // 
            // BtnIncrease_100
            // 
            this.BtnIncrease_100.BackColor = Color.DeepSkyBlue;
            this.BtnIncrease_100.FlatStyle = FlatStyle.Flat;
            this.BtnIncrease_100.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncrease_100.ForeColor = Color.White;
            this.BtnIncrease_100.Location = new Point(112, 8);
            this.BtnIncrease_100.Margin = new Padding(0);
            this.BtnIncrease_100.Name = "BtnIncrease_100";
            this.BtnIncrease_100.Size = new Size(50, 41);
            this.BtnIncrease_100.TabIndex = 18;
            this.BtnIncrease_100.Text = "+";
            this.BtnIncrease_100.UseVisualStyleBackColor = false;
            this.BtnIncrease_100.Click += new EventHandler(this.Counter_Increament);
            // 
            // label11
            // 
            this.label11.AutoSize = true;
            this.label11.Font = new Font("Segoe UI", 15F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.label11.ForeColor = Color.OrangeRed;
            this.label11.Location = new Point(-2, 9);
            this.label11.Name = "label11";
            this.label11.Size = new Size(56, 28);
            this.label11.TabIndex = 23;
            this.label11.Text = "$100";
            // 
            // panel6
            // 
            this.panel6.BorderStyle = BorderStyle.FixedSingle;
            this.panel6.Controls.Add(this.TBCount_1);
            this.panel6.Controls.Add(this.btn_1);
            this.panel6.Controls.Add(this.BtnDecrease_1);
            this.panel6.Controls.Add(this.BtnIncrease_1);
            this.panel6.Controls.Add(this.label21);
            this.panel6.Location = new Point(298, 5);
            this.panel6.Margin = new Padding(1);
            this.panel6.Name = "panel6";
            this.panel6.Size = new Size(282, 54);
            this.panel6.TabIndex = 49;
            // 
            // TBCount_1
            // 
            this.TBCount_1.BorderStyle = BorderStyle.FixedSingle;
            this.TBCount_1.Enabled = false;
            this.TBCount_1.Font = new Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBCount_1.ForeColor = Color.OrangeRed;
            this.TBCount_1.Location = new Point(74, 13);
            this.TBCount_1.MaximumSize = new Size(40, 30);
            this.TBCount_1.MinimumSize = new Size(40, 30);
            this.TBCount_1.Name = "TBCount_1";
            this.TBCount_1.Size = new Size(40, 29);
            this.TBCount_1.TabIndex = 24;
            this.TBCount_1.Text = "0";
            this.TBCount_1.TextAlign = HorizontalAlignment.Center;
            // 
            // btn_1
            // 
            this.btn_1.BackColor = Color.MediumOrchid;
            this.btn_1.FlatStyle = FlatStyle.Flat;
            this.btn_1.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.btn_1.ForeColor = Color.White;
            this.btn_1.Location = new Point(226, 7);
            this.btn_1.Margin = new Padding(0);
            this.btn_1.Name = "btn_1";
            this.btn_1.Size = new Size(50, 41);
            this.btn_1.TabIndex = 19;
            this.btn_1.Text = "o";
            this.btn_1.UseVisualStyleBackColor = false;
            this.btn_1.Click += new EventHandler(this.Counter_Enable);
            // 
            // BtnDecrease_1
            // 
            this.BtnDecrease_1.BackColor = Color.LightCoral;
            this.BtnDecrease_1.FlatStyle = FlatStyle.Flat;
            this.BtnDecrease_1.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecrease_1.ForeColor = Color.White;
            this.BtnDecrease_1.Location = new Point(173, 7);
            this.BtnDecrease_1.Margin = new Padding(0);
            this.BtnDecrease_1.Name = "BtnDecrease_1";
            this.BtnDecrease_1.Size = new Size(50, 41);
            this.BtnDecrease_1.TabIndex = 22;
            this.BtnDecrease_1.Text = "-";
            this.BtnDecrease_1.UseVisualStyleBackColor = false;
            this.BtnDecrease_1.Click += new EventHandler(this.Counter_Decreament);
            // 
            // BtnIncrease_1
            // 
            this.BtnIncrease_1.BackColor = Color.DeepSkyBlue;
            this.BtnIncrease_1.FlatStyle = FlatStyle.Flat;
            this.BtnIncrease_1.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncrease_1.ForeColor = Color.White;
            this.BtnIncrease_1.Location = new Point(119, 7);
            this.BtnIncrease_1.Margin = new Padding(0);
            this.BtnIncrease_1.Name = "BtnIncrease_1";
            this.BtnIncrease_1.Size = new Size(50, 41);
            this.BtnIncrease_1.TabIndex = 21;
            this.BtnIncrease_1.Text = "+";
            this.BtnIncrease_1.UseVisualStyleBackColor = false;
            this.BtnIncrease_1.Click += new EventHandler(this.Counter_Increament);
            // 
            // label21
            // 
            this.label21.AutoSize = true;
            this.label21.Font = new Font("Segoe UI", 15F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.label21.ForeColor = Color.OrangeRed;
            this.label21.Location = new Point(-2, 9);
            this.label21.Name = "label21";
            this.label21.Size = new Size(34, 28);
            this.label21.TabIndex = 23;
            this.label21.Text = "$1";
            // 
            // panel10
            // 
            this.panel10.BorderStyle = BorderStyle.FixedSingle;
            this.panel10.Controls.Add(this.TBCount_5);
            this.panel10.Controls.Add(this.btn_5);
            this.panel10.Controls.Add(this.BtnDecrease_5);
            this.panel10.Controls.Add(this.BtnIncrease_5);
            this.panel10.Controls.Add(this.lbl5);
            this.panel10.Location = new Point(5, 279);
            this.panel10.Margin = new Padding(1);
            this.panel10.Name = "panel10";
            this.panel10.Size = new Size(282, 57);
            this.panel10.TabIndex = 48;
            // 
            // TBCount_5
            // 
            this.TBCount_5.BorderStyle = BorderStyle.FixedSingle;
            this.TBCount_5.Enabled = false;
            this.TBCount_5.Font = new Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBCount_5.ForeColor = Color.OrangeRed;
            this.TBCount_5.Location = new Point(64, 14);
            this.TBCount_5.MaximumSize = new Size(40, 30);
            this.TBCount_5.MinimumSize = new Size(40, 30);
            this.TBCount_5.Name = "TBCount_5";
            this.TBCount_5.Size = new Size(40, 29);
            this.TBCount_5.TabIndex = 24;
            this.TBCount_5.Text = "0";
            this.TBCount_5.TextAlign = HorizontalAlignment.Center;
            // 
            // btn_5
            // 
            this.btn_5.BackColor = Color.MediumOrchid;
            this.btn_5.FlatStyle = FlatStyle.Flat;
            this.btn_5.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.btn_5.ForeColor = Color.White;
            this.btn_5.Location = new Point(222, 8);
            this.btn_5.Margin = new Padding(0);
            this.btn_5.Name = "btn_5";
            this.btn_5.Size = new Size(50, 41);
            this.btn_5.TabIndex = 19;
            this.btn_5.Text = "o";
            this.btn_5.UseVisualStyleBackColor = false;
            this.btn_5.Click += new EventHandler(this.Counter_Enable);
            // 
            // BtnDecrease_5
            // 
            this.BtnDecrease_5.BackColor = Color.LightCoral;
            this.BtnDecrease_5.FlatStyle = FlatStyle.Flat;
            this.BtnDecrease_5.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecrease_5.ForeColor = Color.White;
            this.BtnDecrease_5.Location = new Point(166, 8);
            this.BtnDecrease_5.Margin = new Padding(0);
            this.BtnDecrease_5.Name = "BtnDecrease_5";
            this.BtnDecrease_5.Size = new Size(50, 41);
            this.BtnDecrease_5.TabIndex = 19;
            this.BtnDecrease_5.Text = "-";
            this.BtnDecrease_5.UseVisualStyleBackColor = false;
            this.BtnDecrease_5.Click += new EventHandler(this.Counter_Decreament);
            // 
            // BtnIncrease_5
            // 
            this.BtnIncrease_5.BackColor = Color.DeepSkyBlue;
            this.BtnIncrease_5.FlatStyle = FlatStyle.Flat;
            this.BtnIncrease_5.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncrease_5.ForeColor = Color.White;
            this.BtnIncrease_5.Location = new Point(111, 9);
            this.BtnIncrease_5.Margin = new Padding(0);
            this.BtnIncrease_5.Name = "BtnIncrease_5";
            this.BtnIncrease_5.Size = new Size(50, 41);
            this.BtnIncrease_5.TabIndex = 18;
            this.BtnIncrease_5.Text = "+";
            this.BtnIncrease_5.UseVisualStyleBackColor = false;
            this.BtnIncrease_5.Click += new EventHandler(this.Counter_Increament);
            // 
            // lbl5
            // 
            this.lbl5.AutoSize = true;
            this.lbl5.Font = new Font("Segoe UI", 15F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.lbl5.ForeColor = Color.OrangeRed;
            this.lbl5.Location = new Point(-2, 11);
            this.lbl5.Name = "lbl5";
            this.lbl5.Size = new Size(34, 28);
            this.lbl5.TabIndex = 23;
            this.lbl5.Text = "$5";
            // 
            // panel13
            // 
            this.panel13.BorderStyle = BorderStyle.FixedSingle;
            this.panel13.Controls.Add(this.TBCount_Quarter);
            this.panel13.Controls.Add(this.btn_Quarter);
            this.panel13.Controls.Add(this.BtnDecrease_Quarter);
            this.panel13.Controls.Add(this.BtnIncrease_Quarter);
            this.panel13.Controls.Add(this.label9);
            this.panel13.Location = new Point(298, 73);
            this.panel13.Margin = new Padding(1);
            this.panel13.Name = "panel13";
            this.panel13.Size = new Size(282, 54);
            this.panel13.TabIndex = 52;
            // 
            // TBCount_Quarter
            // 
            this.TBCount_Quarter.BorderStyle = BorderStyle.FixedSingle;
            this.TBCount_Quarter.Enabled = false;
            this.TBCount_Quarter.Font = new Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBCount_Quarter.ForeColor = Color.OrangeRed;
            this.TBCount_Quarter.Location = new Point(74, 12);
            this.TBCount_Quarter.MaximumSize = new Size(40, 30);
            this.TBCount_Quarter.MinimumSize = new Size(40, 30);
            this.TBCount_Quarter.Name = "TBCount_Quarter";
            this.TBCount_Quarter.Size = new Size(40, 29);
            this.TBCount_Quarter.TabIndex = 24;
            this.TBCount_Quarter.Text = "0";
            this.TBCount_Quarter.TextAlign = HorizontalAlignment.Center;
            // 
            // btn_Quarter
            // 
            this.btn_Quarter.BackColor = Color.MediumOrchid;
            this.btn_Quarter.FlatStyle = FlatStyle.Flat;
            this.btn_Quarter.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.btn_Quarter.ForeColor = Color.White;
            this.btn_Quarter.Location = new Point(226, 7);
            this.btn_Quarter.Margin = new Padding(0);
            this.btn_Quarter.Name = "btn_Quarter";
            this.btn_Quarter.Size = new Size(50, 41);
            this.btn_Quarter.TabIndex = 19;
            this.btn_Quarter.Text = "o";
            this.btn_Quarter.UseVisualStyleBackColor = false;
            this.btn_Quarter.Click += new EventHandler(this.Counter_Enable);
            // 
            // BtnDecrease_Quarter
            // 
            this.BtnDecrease_Quarter.BackColor = Color.LightCoral;
            this.BtnDecrease_Quarter.FlatStyle = FlatStyle.Flat;
            this.BtnDecrease_Quarter.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecrease_Quarter.ForeColor = Color.White;
            this.BtnDecrease_Quarter.Location = new Point(173, 6);
            this.BtnDecrease_Quarter.Margin = new Padding(0);
            this.BtnDecrease_Quarter.Name = "BtnDecrease_Quarter";
            this.BtnDecrease_Quarter.Size = new Size(50, 41);
            this.BtnDecrease_Quarter.TabIndex = 22;
            this.BtnDecrease_Quarter.Text = "-";
            this.BtnDecrease_Quarter.UseVisualStyleBackColor = false;
            this.BtnDecrease_Quarter.Click += new EventHandler(this.Counter_Decreament);
            // 
            // BtnIncrease_Quarter
            // 
            this.BtnIncrease_Quarter.BackColor = Color.DeepSkyBlue;
            this.BtnIncrease_Quarter.FlatStyle = FlatStyle.Flat;
            this.BtnIncrease_Quarter.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncrease_Quarter.ForeColor = Color.White;
            this.BtnIncrease_Quarter.Location = new Point(119, 6);
            this.BtnIncrease_Quarter.Margin = new Padding(0);
            this.BtnIncrease_Quarter.Name = "BtnIncrease_Quarter";
            this.BtnIncrease_Quarter.Size = new Size(50, 41);
            this.BtnIncrease_Quarter.TabIndex = 21;
            this.BtnIncrease_Quarter.Text = "+";
            this.BtnIncrease_Quarter.UseVisualStyleBackColor = false;
            this.BtnIncrease_Quarter.Click += new EventHandler(this.Counter_Increament);
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Font = new Font("Segoe UI", 15F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.label9.ForeColor = Color.OrangeRed;
            this.label9.Location = new Point(-2, 9);
            this.label9.Name = "label9";
            this.label9.Size = new Size(79, 28);
            this.label9.TabIndex = 23;
            this.label9.Text = "Quarter";
            // 
            // panel14
            // 
            this.panel14.BackColor = SystemColors.Window;
            this.panel14.BorderStyle = BorderStyle.FixedSingle;
            this.panel14.Controls.Add(this.TBCount_Penny);
            this.panel14.Controls.Add(this.btn_Penny);
            this.panel14.Controls.Add(this.BtnDecrease_Penny);
            this.panel14.Controls.Add(this.label6);
            this.panel14.Controls.Add(this.BtnIncrease_Penny);
            this.panel14.ForeColor = Color.OrangeRed;
            this.panel14.Location = new Point(299, 279);
            this.panel14.Margin = new Padding(1);
            this.panel14.Name = "panel14";
            this.panel14.Size = new Size(282, 55);
            this.panel14.TabIndex = 45;
            // 
            // TBCount_Penny
            // 
            this.TBCount_Penny.BorderStyle = BorderStyle.FixedSingle;
            this.TBCount_Penny.Enabled = false;
            this.TBCount_Penny.Font = new Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBCount_Penny.ForeColor = Color.OrangeRed;
            this.TBCount_Penny.Location = new Point(74, 15);
            this.TBCount_Penny.MaximumSize = new Size(40, 30);
            this.TBCount_Penny.MinimumSize = new Size(40, 30);
            this.TBCount_Penny.Name = "TBCount_Penny";
            this.TBCount_Penny.Size = new Size(40, 29);
            this.TBCount_Penny.TabIndex = 24;
            this.TBCount_Penny.Text = "0";
            this.TBCount_Penny.TextAlign = HorizontalAlignment.Center;
            // 
            // btn_Penny
            // 
            this.btn_Penny.BackColor = Color.MediumOrchid;
            this.btn_Penny.FlatStyle = FlatStyle.Flat;
            this.btn_Penny.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.btn_Penny.ForeColor = Color.White;
            this.btn_Penny.Location = new Point(225, 9);
            this.btn_Penny.Margin = new Padding(0);
            this.btn_Penny.Name = "btn_Penny";
            this.btn_Penny.Size = new Size(50, 41);
            this.btn_Penny.TabIndex = 19;
            this.btn_Penny.Text = "o";
            this.btn_Penny.UseVisualStyleBackColor = false;
            this.btn_Penny.Click += new EventHandler(this.Counter_Enable);
            // 
            // BtnDecrease_Penny
            // 
            this.BtnDecrease_Penny.BackColor = Color.LightCoral;
            this.BtnDecrease_Penny.FlatStyle = FlatStyle.Flat;
            this.BtnDecrease_Penny.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecrease_Penny.ForeColor = Color.White;
            this.BtnDecrease_Penny.Location = new Point(172, 8);
            this.BtnDecrease_Penny.Margin = new Padding(0);
            this.BtnDecrease_Penny.Name = "BtnDecrease_Penny";
            this.BtnDecrease_Penny.Size = new Size(50, 41);
            this.BtnDecrease_Penny.TabIndex = 22;
            this.BtnDecrease_Penny.Text = "-";
            this.BtnDecrease_Penny.UseVisualStyleBackColor = false;
            this.BtnDecrease_Penny.Click += new EventHandler(this.Counter_Decreament);
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Font = new Font("Segoe UI", 15F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.label6.ForeColor = Color.OrangeRed;
            this.label6.Location = new Point(-2, 9);
            this.label6.Name = "label6";
            this.label6.Size = new Size(64, 28);
            this.label6.TabIndex = 23;
            this.label6.Text = "Penny";
            // 
            // BtnIncrease_Penny
            // 
            this.BtnIncrease_Penny.BackColor = Color.DeepSkyBlue;
            this.BtnIncrease_Penny.FlatStyle = FlatStyle.Flat;
            this.BtnIncrease_Penny.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncrease_Penny.ForeColor = Color.White;
            this.BtnIncrease_Penny.Location = new Point(118, 9);
            this.BtnIncrease_Penny.Margin = new Padding(0);
            this.BtnIncrease_Penny.Name = "BtnIncrease_Penny";
            this.BtnIncrease_Penny.Size = new Size(50, 41);
            this.BtnIncrease_Penny.TabIndex = 21;
            this.BtnIncrease_Penny.Text = "+";
            this.BtnIncrease_Penny.UseVisualStyleBackColor = false;
            this.BtnIncrease_Penny.Click += new EventHandler(this.Counter_Increament);
            // 
            // label3
            // 
            this.label3.BackColor = Color.OrangeRed;
            this.label3.Location = new Point(6, 34);
            this.label3.Name = "label3";
            this.label3.Size = new Size(305, 1);
            this.label3.TabIndex = 44;
            // 
            // label4
            // 
            this.label4.Font = new Font("Microsoft Sans Serif", 11F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.label4.ForeColor = Color.OrangeRed;
            this.label4.Location = new Point(4, 2);
            this.label4.Name = "label4";
            this.label4.Size = new Size(864, 27);
            this.label4.TabIndex = 43;
            this.label4.Text = "Reserve Amount Updation Section....";
            this.label4.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // BtnSubmit
            // 
            this.BtnSubmit.Cursor = Cursors.Hand;
            this.BtnSubmit.FlatStyle = FlatStyle.Flat;
            this.BtnSubmit.Font = new Font("Microsoft Sans Serif", 9.25F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnSubmit.ForeColor = Color.OrangeRed;
            this.BtnSubmit.Location = new Point(539, 446);
            this.BtnSubmit.Name = "BtnSubmit";
            this.BtnSubmit.Size = new Size(149, 33);
            this.BtnSubmit.TabIndex = 41;
            this.BtnSubmit.Text = "Submit";
            this.BtnSubmit.UseVisualStyleBackColor = true;
            this.BtnSubmit.Click += new EventHandler(this.BtnSubmit_Click);
            this.BtnSubmit.MouseEnter += new EventHandler(this.BtnSubmit_MouseEnter);
            this.BtnSubmit.MouseLeave += new EventHandler(this.BtnSubmit_MouseLeave);
            // 
            // BtnCancel
            // 
            this.BtnCancel.Cursor = Cursors.Hand;
            this.BtnCancel.FlatStyle = FlatStyle.Flat;
            this.BtnCancel.Font = new Font("Microsoft Sans Serif", 9.25F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnCancel.ForeColor = Color.OrangeRed;
            this.BtnCancel.Location = new Point(709, 446);
            this.BtnCancel.Name = "BtnCancel";
            this.BtnCancel.Size = new Size(149, 33);
            this.BtnCancel.TabIndex = 42;
            this.BtnCancel.Text = "Cancel";
            this.BtnCancel.UseVisualStyleBackColor = true;
            this.BtnCancel.Click += new EventHandler(this.BtnCancel_Click);
            this.BtnCancel.MouseEnter += new EventHandler(this.BtnCancel_MouseEnter);
            this.BtnCancel.MouseLeave += new EventHandler(this.BtnCancel_MouseLeave);
            // 
            // label2
            // 
            this.label2.BackColor = Color.OrangeRed;
            this.label2.Location = new Point(8, 432);
            this.label2.Name = "label2";
            this.label2.Size = new Size(855, 1);
            this.label2.TabIndex = 40;
            this.label2.Text = "label2";
            // 
            // label1
            // 
            this.label1.BackColor = Color.OrangeRed;
            this.label1.Location = new Point(606, 87);
            this.label1.Name = "label1";
            this.label1.Size = new Size(2, 313);
            this.label1.TabIndex = 39;
            // 
            // TBPreAmt
            // 
            this.TBPreAmt.BackColor = Color.White;
            this.TBPreAmt.BorderStyle = BorderStyle.FixedSingle;
            this.TBPreAmt.Enabled = false;
            this.TBPreAmt.Font = new Font("Times New Roman", 18F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBPreAmt.ForeColor = Color.OrangeRed;
            this.TBPreAmt.Location = new Point(633, 76);
            this.TBPreAmt.Margin = new Padding(0);
            this.TBPreAmt.Name = "TBPreAmt";
            this.TBPreAmt.Size = new Size(211, 35);
            this.TBPreAmt.TabIndex = 55;
            this.TBPreAmt.Text = "\r\n0";
            this.TBPreAmt.TextAlign = HorizontalAlignment.Right;
            // 
            // label18
            // 
            this.label18.Font = new Font("Microsoft Sans Serif", 10F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.label18.ForeColor = Color.OrangeRed;
            this.label18.Location = new Point(633, 43);
            this.label18.Name = "label18";
            this.label18.Size = new Size(211, 23);
            this.label18.TabIndex = 56;
            this.label18.Text = "Previous Amount";
            this.label18.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // PnlIn
            // 
            this.PnlIn.Controls.Add(this.panel5);
            this.PnlIn.Controls.Add(this.panel14);
            this.PnlIn.Controls.Add(this.panel13);
            this.PnlIn.Controls.Add(this.panel10);
            this.PnlIn.Controls.Add(this.panel6);
            this.PnlIn.Controls.Add(this.panel4);
            this.PnlIn.Controls.Add(this.panel7);
            this.PnlIn.Controls.Add(this.panel9);
            this.PnlIn.Controls.Add(this.panel11);
            this.PnlIn.Controls.Add(this.panel12);
            this.PnlIn.Location = new Point(13, 87);
            this.PnlIn.Name = "PnlIn";
            this.PnlIn.Size = new Size(587, 343);
            this.PnlIn.TabIndex = 61;
            this.PnlIn.Visible = false;
            // 
            // PnlOut
            // 
            this.PnlOut.Controls.Add(this.panel2);
            this.PnlOut.Controls.Add(this.panel3);
            this.PnlOut.Controls.Add(this.panel8);
            this.PnlOut.Controls.Add(this.panel15);
            this.PnlOut.Controls.Add(this.panel16);
            this.PnlOut.Controls.Add(this.panel17);
            this.PnlOut.Controls.Add(this.panel18);
            this.PnlOut.Controls.Add(this.panel19);
            this.PnlOut.Controls.Add(this.panel20);
            this.PnlOut.Controls.Add(this.panel21);
            this.PnlOut.Location = new Point(6, 103);
            this.PnlOut.Name = "PnlOut";
            this.PnlOut.Size = new Size(587, 343);
            this.PnlOut.TabIndex = 62;
            this.PnlOut.Visible = false;
            // 
            // panel2
            // 
            this.panel2.BorderStyle = BorderStyle.FixedSingle;
            this.panel2.Controls.Add(this.TBCountOut_100);
            this.panel2.Controls.Add(this.btnOut_100);
            this.panel2.Controls.Add(this.BtnDecreaseOut_100);
            this.panel2.Controls.Add(this.BtnIncreaseOut_100);
            this.panel2.Controls.Add(this.label20);
            this.panel2.ForeColor = Color.Red;
            this.panel2.Location = new Point(5, 7);
            this.panel2.Margin = new Padding(1);
            this.panel2.Name = "panel2";
            this.panel2.Size = new Size(282, 54);
            this.panel2.TabIndex = 46;
            // 
            // TBCountOut_100
            // 
            this.TBCountOut_100.BackColor = Color.White;
            this.TBCountOut_100.BorderStyle = BorderStyle.FixedSingle;
            this.TBCountOut_100.Enabled = false;
            this.TBCountOut_100.Font = new Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBCountOut_100.ForeColor = Color.OrangeRed;
            this.TBCountOut_100.Location = new Point(65, 13);
            this.TBCountOut_100.MaximumSize = new Size(40, 30);
            this.TBCountOut_100.MinimumSize = new Size(40, 30);
            this.TBCountOut_100.Name = "TBCountOut_100";
            this.TBCountOut_100.Size = new Size(40, 29);
            this.TBCountOut_100.TabIndex = 24;
            this.TBCountOut_100.Text = "0";
            this.TBCountOut_100.TextAlign = HorizontalAlignment.Center;
            // 
            // btnOut_100
            // 
            this.btnOut_100.BackColor = Color.MediumOrchid;
            this.btnOut_100.FlatStyle = FlatStyle.Flat;
            this.btnOut_100.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.btnOut_100.ForeColor = Color.White;
            this.btnOut_100.Location = new Point(222, 9);
            this.btnOut_100.Margin = new Padding(0);
            this.btnOut_100.Name = "btnOut_100";
            this.btnOut_100.Size = new Size(50, 41);
            this.btnOut_100.TabIndex = 19;
            this.btnOut_100.Text = "o";
            this.btnOut_100.UseVisualStyleBackColor = false;
            this.btnOut_100.Click += new EventHandler(this.CounterOut_Enable);
            // 
            // BtnDecreaseOut_100
            // 
            this.BtnDecreaseOut_100.BackColor = Color.LightCoral;
            this.BtnDecreaseOut_100.FlatStyle = FlatStyle.Flat;
            this.BtnDecreaseOut_100.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecreaseOut_100.ForeColor = Color.White;
            this.BtnDecreaseOut_100.Location = new Point(167, 9);
            this.BtnDecreaseOut_100.Margin = new Padding(0);
            this.BtnDecreaseOut_100.Name = "BtnDecreaseOut_100";
            this.BtnDecreaseOut_100.Size = new Size(50, 41);
            this.BtnDecreaseOut_100.TabIndex = 19;
            this.BtnDecreaseOut_100.Text = "-";
            this.BtnDecreaseOut_100.UseVisualStyleBackColor = false;
            this.BtnDecreaseOut_100.Click += new EventHandler(this.CounterOut_Decreament);
            // 
            // BtnIncreaseOut_100
            // 
            this.BtnIncreaseOut_100.BackColor = Color.DeepSkyBlue;
            this.BtnIncreaseOut_100.FlatStyle = FlatStyle.Flat;
            this.BtnIncreaseOut_100.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncreaseOut_100.ForeColor = Color.White;
            this.BtnIncreaseOut_100.Location = new Point(112, 8);
            this.BtnIncreaseOut_100.Margin = new Padding(0);
            this.BtnIncreaseOut_100.Name = "BtnIncreaseOut_100";
            this.BtnIncreaseOut_100.Size = new Size(50, 41);
            this.BtnIncreaseOut_100.TabIndex = 18;
            this.BtnIncreaseOut_100.Text = "+";
            this.BtnIncreaseOut_100.UseVisualStyleBackColor = false;
            this.BtnIncreaseOut_100.Click += new EventHandler(this.CounterOut_Increament);
            // 
            // label20
            // 
            this.label20.AutoSize = true;
            this.label20.Font = new Font("Segoe UI", 15F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.label20.ForeColor = Color.OrangeRed;
            this.label20.Location = new Point(-2, 9);
            this.label20.Name = "label20";
            this.label20.Size = new Size(56, 28);
            this.label20.TabIndex = 23;
            this.label20.Text = "$100";
            // 
            // panel3
            // 
            this.panel3.BackColor = SystemColors.Window;
            this.panel3.BorderStyle = BorderStyle.FixedSingle;
            this.panel3.Controls.Add(this.TBCountOut_Penny);
            this.panel3.Controls.Add(this.btnOut_Penny);
            this.panel3.Controls.Add(this.BtnDecreaseOut_Penny);
            this.panel3.Controls.Add(this.label22);
            this.panel3.Controls.Add(this.BtnIncreaseOut_Penny);
            this.panel3.ForeColor = Color.OrangeRed;
            this.panel3.Location = new Point(299, 279);
            this.panel3.Margin = new Padding(1);
            this.panel3.Name = "panel3";
            this.panel3.Size = new Size(282, 55);
            this.panel3.TabIndex = 45;
            // 
            // TBCountOut_Penny
            // 
            this.TBCountOut_Penny.BorderStyle = BorderStyle.FixedSingle;
            this.TBCountOut_Penny.Enabled = false;
            this.TBCountOut_Penny.Font = new Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBCountOut_Penny.ForeColor = Color.OrangeRed;
            this.TBCountOut_Penny.Location = new Point(74, 15);
            this.TBCountOut_Penny.MaximumSize = new Size(40, 30);
            this.TBCountOut_Penny.MinimumSize = new Size(40, 30);
            this.TBCountOut_Penny.Name = "TBCountOut_Penny";
            this.TBCountOut_Penny.Size = new Size(40, 29);
            this.TBCountOut_Penny.TabIndex = 24;
            this.TBCountOut_Penny.Text = "0";
            this.TBCountOut_Penny.TextAlign = HorizontalAlignment.Center;
            // 
            // btnOut_Penny
            // 
            this.btnOut_Penny.BackColor = Color.MediumOrchid;
            this.btnOut_Penny.FlatStyle = FlatStyle.Flat;
            this.btnOut_Penny.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.btnOut_Penny.ForeColor = Color.White;
            this.btnOut_Penny.Location = new Point(225, 9);
            this.btnOut_Penny.Margin = new Padding(0);
            this.btnOut_Penny.Name = "btnOut_Penny";
            this.btnOut_Penny.Size = new Size(50, 41);
            this.btnOut_Penny.TabIndex = 19;
            this.btnOut_Penny.Text = "o";
            this.btnOut_Penny.UseVisualStyleBackColor = false;
            this.btnOut_Penny.Click += new EventHandler(this.CounterOut_Enable);
            // 
            // BtnDecreaseOut_Penny
            // 
            this.BtnDecreaseOut_Penny.BackColor = Color.LightCoral;
            this.BtnDecreaseOut_Penny.FlatStyle = FlatStyle.Flat;
            this.BtnDecreaseOut_Penny.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecreaseOut_Penny.ForeColor = Color.White;
            this.BtnDecreaseOut_Penny.Location = new Point(172, 8);
            this.BtnDecreaseOut_Penny.Margin = new Padding(0);
            this.BtnDecreaseOut_Penny.Name = "BtnDecreaseOut_Penny";
            this.BtnDecreaseOut_Penny.Size = new Size(50, 41);
            this.BtnDecreaseOut_Penny.TabIndex = 22;
            this.BtnDecreaseOut_Penny.Text = "-";
            this.BtnDecreaseOut_Penny.UseVisualStyleBackColor = false;
            this.BtnDecreaseOut_Penny.Click += new EventHandler(this.CounterOut_Decreament);
            // 
            // label22
            // 
            this.label22.AutoSize = true;
            this.label22.Font = new Font("Segoe UI", 15F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.label22.ForeColor = Color.OrangeRed;
            this.label22.Location = new Point(-2, 9);
            this.label22.Name = "label22";
            this.label22.Size = new Size(64, 28);
            this.label22.TabIndex = 23;
            this.label22.Text = "Penny";
            // 
            // BtnIncreaseOut_Penny
            // 
            this.BtnIncreaseOut_Penny.BackColor = Color.DeepSkyBlue;
            this.BtnIncreaseOut_Penny.FlatStyle = FlatStyle.Flat;
            this.BtnIncreaseOut_Penny.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncreaseOut_Penny.ForeColor = Color.White;
            this.BtnIncreaseOut_Penny.Location = new Point(118, 9);
            this.BtnIncreaseOut_Penny.Margin = new Padding(0);
            this.BtnIncreaseOut_Penny.Name = "BtnIncreaseOut_Penny";
            this.BtnIncreaseOut_Penny.Size = new Size(50, 41);
            this.BtnIncreaseOut_Penny.TabIndex = 21;
            this.BtnIncreaseOut_Penny.Text = "+";
            this.BtnIncreaseOut_Penny.UseVisualStyleBackColor = false;
            this.BtnIncreaseOut_Penny.Click += new EventHandler(this.CounterOut_Increament);
            // 
            // panel8
            // 
            this.panel8.BorderStyle = BorderStyle.FixedSingle;
            this.panel8.Controls.Add(this.TBCountOut_Quarter);
            this.panel8.Controls.Add(this.btnOut_Quarter);
            this.panel8.Controls.Add(this.BtnDecreaseOut_Quarter);
            this.panel8.Controls.Add(this.BtnIncreaseOut_Quarter);
            this.panel8.Controls.Add(this.label23);
            this.panel8.Location = new Point(298, 73);
            this.panel8.Margin = new Padding(1);
            this.panel8.Name = "panel8";
            this.panel8.Size = new Size(282, 54);
            this.panel8.TabIndex = 52;
            // 
            // TBCountOut_Quarter
            // 
            this.TBCountOut_Quarter.BorderStyle = BorderStyle.FixedSingle;
            this.TBCountOut_Quarter.Enabled = false;
            this.TBCountOut_Quarter.Font = new Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBCountOut_Quarter.ForeColor = Color.OrangeRed;
            this.TBCountOut_Quarter.Location = new Point(74, 12);
            this.TBCountOut_Quarter.MaximumSize = new Size(40, 30);
            this.TBCountOut_Quarter.MinimumSize = new Size(40, 30);
            this.TBCountOut_Quarter.Name = "TBCountOut_Quarter";
            this.TBCountOut_Quarter.Size = new Size(40, 29);
            this.TBCountOut_Quarter.TabIndex = 24;
            this.TBCountOut_Quarter.Text = "0";
            this.TBCountOut_Quarter.TextAlign = HorizontalAlignment.Center;
            // 
            // btnOut_Quarter
            // 
            this.btnOut_Quarter.BackColor = Color.MediumOrchid;
            this.btnOut_Quarter.FlatStyle = FlatStyle.Flat;
            this.btnOut_Quarter.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.btnOut_Quarter.ForeColor = Color.White;
            this.btnOut_Quarter.Location = new Point(226, 7);
            this.btnOut_Quarter.Margin = new Padding(0);
            this.btnOut_Quarter.Name = "btnOut_Quarter";
            this.btnOut_Quarter.Size = new Size(50, 41);
            this.btnOut_Quarter.TabIndex = 19;
            this.btnOut_Quarter.Text = "o";
            this.btnOut_Quarter.UseVisualStyleBackColor = false;
            this.btnOut_Quarter.Click += new EventHandler(this.CounterOut_Enable);
            // 
            // BtnDecreaseOut_Quarter
            // 
            this.BtnDecreaseOut_Quarter.BackColor = Color.LightCoral;
            this.BtnDecreaseOut_Quarter.FlatStyle = FlatStyle.Flat;
            this.BtnDecreaseOut_Quarter.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecreaseOut_Quarter.ForeColor = Color.White;
            this.BtnDecreaseOut_Quarter.Location = new Point(173, 6);
            this.BtnDecreaseOut_Quarter.Margin = new Padding(0);
            this.BtnDecreaseOut_Quarter.Name = "BtnDecreaseOut_Quarter";
            this.BtnDecreaseOut_Quarter.Size = new Size(50, 41);
            this.BtnDecreaseOut_Quarter.TabIndex = 22;
            this.BtnDecreaseOut_Quarter.Text = "-";
            this.BtnDecreaseOut_Quarter.UseVisualStyleBackColor = false;
            this.BtnDecreaseOut_Quarter.Click += new EventHandler(this.CounterOut_Decreament);
            // 
            // BtnIncreaseOut_Quarter
            // 
            this.BtnIncreaseOut_Quarter.BackColor = Color.DeepSkyBlue;
            this.BtnIncreaseOut_Quarter.FlatStyle = FlatStyle.Flat;
            this.BtnIncreaseOut_Quarter.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncreaseOut_Quarter.ForeColor = Color.White;
            this.BtnIncreaseOut_Quarter.Location = new Point(119, 6);
            this.BtnIncreaseOut_Quarter.Margin = new Padding(0);
            this.BtnIncreaseOut_Quarter.Name = "BtnIncreaseOut_Quarter";
            this.BtnIncreaseOut_Quarter.Size = new Size(50, 41);
            this.BtnIncreaseOut_Quarter.TabIndex = 21;
            this.BtnIncreaseOut_Quarter.Text = "+";
            this.BtnIncreaseOut_Quarter.UseVisualStyleBackColor = false;
            this.BtnIncreaseOut_Quarter.Click += new EventHandler(this.CounterOut_Increament);
            // 
            // label23
            // 
            this.label23.AutoSize = true;
            this.label23.Font = new Font("Segoe UI", 15F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.label23.ForeColor = Color.OrangeRed;
            this.label23.Location = new Point(-2, 9);
            this.label23.Name = "label23";
            this.label23.Size = new Size(79, 28);
            this.label23.TabIndex = 23;
            this.label23.Text = "Quarter";
            // 
            // panel15
            // 
            this.panel15.BorderStyle = BorderStyle.FixedSingle;
            this.panel15.Controls.Add(this.TBCountOut_5);
            this.panel15.Controls.Add(this.btnOut_5);
            this.panel15.Controls.Add(this.BtnDecreaseOut_5);
            this.panel15.Controls.Add(this.BtnIncreaseOut_5);
            this.panel15.Controls.Add(this.label24);
            this.panel15.Location = new Point(5, 279);
            this.panel15.Margin = new Padding(1);
            this.panel15.Name = "panel15";
            this.panel15.Size = new Size(282, 57);
            this.panel15.TabIndex = 48;
            // 
            // TBCountOut_5
            // 
            this.TBCountOut_5.BorderStyle = BorderStyle.FixedSingle;
            this.TBCountOut_5.Enabled = false;
            this.TBCountOut_5.Font = new Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBCountOut_5.ForeColor = Color.OrangeRed;
            this.TBCountOut_5.Location = new Point(64, 14);
            this.TBCountOut_5.MaximumSize = new Size(40, 30);
            this.TBCountOut_5.MinimumSize = new Size(40, 30);
            this.TBCountOut_5.Name = "TBCountOut_5";
            this.TBCountOut_5.Size = new Size(40, 29);
            this.TBCountOut_5.TabIndex = 24;
            this.TBCountOut_5.Text = "0";
            this.TBCountOut_5.TextAlign = HorizontalAlignment.Center;
            // 
            // btnOut_5
            // 
            this.btnOut_5.BackColor = Color.MediumOrchid;
            this.btnOut_5.FlatStyle = FlatStyle.Flat;
            this.btnOut_5.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.btnOut_5.ForeColor = Color.White;
            this.btnOut_5.Location = new Point(222, 8);
            this.btnOut_5.Margin = new Padding(0);
            this.btnOut_5.Name = "btnOut_5";
            this.btnOut_5.Size = new Size(50, 41);
            this.btnOut_5.TabIndex = 19;
            this.btnOut_5.Text = "o";
            this.btnOut_5.UseVisualStyleBackColor = false;
            this.btnOut_5.Click += new EventHandler(this.CounterOut_Enable);
            // 
            // BtnDecreaseOut_5
            // 
            this.BtnDecreaseOut_5.BackColor = Color.LightCoral;
            this.BtnDecreaseOut_5.FlatStyle = FlatStyle.Flat;
            this.BtnDecreaseOut_5.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecreaseOut_5.ForeColor = Color.White;
            this.BtnDecreaseOut_5.Location = new Point(166, 8);
            this.BtnDecreaseOut_5.Margin = new Padding(0);
            this.BtnDecreaseOut_5.Name = "BtnDecreaseOut_5";
            this.BtnDecreaseOut_5.Size = new Size(50, 41);
            this.BtnDecreaseOut_5.TabIndex = 19;
            this.BtnDecreaseOut_5.Text = "-";
            this.BtnDecreaseOut_5.UseVisualStyleBackColor = false;
            this.BtnDecreaseOut_5.Click += new EventHandler(this.CounterOut_Decreament);
            // 
            // BtnIncreaseOut_5
            // 
            this.BtnIncreaseOut_5.BackColor = Color.DeepSkyBlue;
            this.BtnIncreaseOut_5.FlatStyle = FlatStyle.Flat;
            this.BtnIncreaseOut_5.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncreaseOut_5.ForeColor = Color.White;
            this.BtnIncreaseOut_5.Location = new Point(111, 9);
            this.BtnIncreaseOut_5.Margin = new Padding(0);
            this.BtnIncreaseOut_5.Name = "BtnIncreaseOut_5";
            this.BtnIncreaseOut_5.Size = new Size(50, 41);
            this.BtnIncreaseOut_5.TabIndex = 18;
            this.BtnIncreaseOut_5.Text = "+";
            this.BtnIncreaseOut_5.UseVisualStyleBackColor = false;
            this.BtnIncreaseOut_5.Click += new EventHandler(this.CounterOut_Increament);
            // 
            // label24
            // 
            this.label24.AutoSize = true;
            this.label24.Font = new Font("Segoe UI", 15F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.label24.ForeColor = Color.OrangeRed;
            this.label24.Location = new Point(-2, 11);
            this.label24.Name = "label24";
            this.label24.Size = new Size(34, 28);
            this.label24.TabIndex = 23;
            this.label24.Text = "$5";
            // 
            // panel16
            // 
            this.panel16.BorderStyle = BorderStyle.FixedSingle;
            this.panel16.Controls.Add(this.TBCountOut_1);
            this.panel16.Controls.Add(this.btnOut_1);
            this.panel16.Controls.Add(this.BtnDecreaseOut_1);
            this.panel16.Controls.Add(this.BtnIncreaseOut_1);
            this.panel16.Controls.Add(this.label25);
            this.panel16.Location = new Point(298, 5);
            this.panel16.Margin = new Padding(1);
            this.panel16.Name = "panel16";
            this.panel16.Size = new Size(282, 54);
            this.panel16.TabIndex = 49;
            // 
            // TBCountOut_1
            // 
            this.TBCountOut_1.BorderStyle = BorderStyle.FixedSingle;
            this.TBCountOut_1.Enabled = false;
            this.TBCountOut_1.Font = new Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBCountOut_1.ForeColor = Color.OrangeRed;
            this.TBCountOut_1.Location = new Point(74, 13);
            this.TBCountOut_1.MaximumSize = new Size(40, 30);
            this.TBCountOut_1.MinimumSize = new Size(40, 30);
            this.TBCountOut_1.Name = "TBCountOut_1";
            this.TBCountOut_1.Size = new Size(40, 29);
            this.TBCountOut_1.TabIndex = 24;
            this.TBCountOut_1.Text = "0";
            this.TBCountOut_1.TextAlign = HorizontalAlignment.Center;
            // 
            // btnOut_1
            // 
            this.btnOut_1.BackColor = Color.MediumOrchid;
            this.btnOut_1.FlatStyle = FlatStyle.Flat;
            this.btnOut_1.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.btnOut_1.ForeColor = Color.White;
            this.btnOut_1.Location = new Point(226, 7);
            this.btnOut_1.Margin = new Padding(0);
            this.btnOut_1.Name = "btnOut_1";
            this.btnOut_1.Size = new Size(50, 41);
            this.btnOut_1.TabIndex = 19;
            this.btnOut_1.Text = "o";
            this.btnOut_1.UseVisualStyleBackColor = false;
            this.btnOut_1.Click += new EventHandler(this.CounterOut_Enable);
            // 
            // BtnDecreaseOut_1
            // 
            this.BtnDecreaseOut_1.BackColor = Color.LightCoral;
            this.BtnDecreaseOut_1.FlatStyle = FlatStyle.Flat;
            this.BtnDecreaseOut_1.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecreaseOut_1.ForeColor = Color.White;
            this.BtnDecreaseOut_1.Location = new Point(173, 7);
            this.BtnDecreaseOut_1.Margin = new Padding(0);
            this.BtnDecreaseOut_1.Name = "BtnDecreaseOut_1";
            this.BtnDecreaseOut_1.Size = new Size(50, 41);
            this.BtnDecreaseOut_1.TabIndex = 22;
            this.BtnDecreaseOut_1.Text = "-";
            this.BtnDecreaseOut_1.UseVisualStyleBackColor = false;
            this.BtnDecreaseOut_1.Click += new EventHandler(this.CounterOut_Decreament);
            // 
            // BtnIncreaseOut_1
            // 
            this.BtnIncreaseOut_1.BackColor = Color.DeepSkyBlue;
            this.BtnIncreaseOut_1.FlatStyle = FlatStyle.Flat;
            this.BtnIncreaseOut_1.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncreaseOut_1.ForeColor = Color.White;
            this.BtnIncreaseOut_1.Location = new Point(119, 7);
            this.BtnIncreaseOut_1.Margin = new Padding(0);
            this.BtnIncreaseOut_1.Name = "BtnIncreaseOut_1";
            this.BtnIncreaseOut_1.Size = new Size(50, 41);
            this.BtnIncreaseOut_1.TabIndex = 21;
            this.BtnIncreaseOut_1.Text = "+";
            this.BtnIncreaseOut_1.UseVisualStyleBackColor = false;
            this.BtnIncreaseOut_1.Click += new EventHandler(this.CounterOut_Increament);
            // 
            // label25
            // 
            this.label25.AutoSize = true;
            this.label25.Font = new Font("Segoe UI", 15F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.label25.ForeColor = Color.OrangeRed;
            this.label25.Location = new Point(-2, 9);
            this.label25.Name = "label25";
            this.label25.Size = new Size(34, 28);
            this.label25.TabIndex = 23;
            this.label25.Text = "$1";
            // 
            // panel17
            // 
            this.panel17.BorderStyle = BorderStyle.FixedSingle;
            this.panel17.Controls.Add(this.TBCountOut_Nickel);
            this.panel17.Controls.Add(this.btnOut_Nickel);
            this.panel17.Controls.Add(this.BtnDecreaseOut_Nickel);
            this.panel17.Controls.Add(this.BtnIncreaseOut_Nickel);
            this.panel17.Controls.Add(this.label26);
            this.panel17.Location = new Point(298, 207);
            this.panel17.Margin = new Padding(1);
            this.panel17.Name = "panel17";
            this.panel17.Size = new Size(282, 57);
            this.panel17.TabIndex = 47;
            // 
            // TBCountOut_Nickel
            // 
            this.TBCountOut_Nickel.BorderStyle = BorderStyle.FixedSingle;
            this.TBCountOut_Nickel.Enabled = false;
            this.TBCountOut_Nickel.Font = new Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBCountOut_Nickel.ForeColor = Color.OrangeRed;
            this.TBCountOut_Nickel.Location = new Point(75, 12);
            this.TBCountOut_Nickel.MaximumSize = new Size(40, 30);
            this.TBCountOut_Nickel.MinimumSize = new Size(40, 30);
            this.TBCountOut_Nickel.Name = "TBCountOut_Nickel";
            this.TBCountOut_Nickel.Size = new Size(40, 29);
            this.TBCountOut_Nickel.TabIndex = 24;
            this.TBCountOut_Nickel.Text = "0";
            this.TBCountOut_Nickel.TextAlign = HorizontalAlignment.Center;
            // 
            // btnOut_Nickel
            // 
            this.btnOut_Nickel.BackColor = Color.MediumOrchid;
            this.btnOut_Nickel.FlatStyle = FlatStyle.Flat;
            this.btnOut_Nickel.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.btnOut_Nickel.ForeColor = Color.White;
            this.btnOut_Nickel.Location = new Point(228, 8);
            this.btnOut_Nickel.Margin = new Padding(0);
            this.btnOut_Nickel.Name = "btnOut_Nickel";
            this.btnOut_Nickel.Size = new Size(50, 41);
            this.btnOut_Nickel.TabIndex = 19;
            this.btnOut_Nickel.Text = "o";
            this.btnOut_Nickel.UseVisualStyleBackColor = false;
            this.btnOut_Nickel.Click += new EventHandler(this.CounterOut_Enable);
            // 
            // BtnDecreaseOut_Nickel
            // 
            this.BtnDecreaseOut_Nickel.BackColor = Color.LightCoral;
            this.BtnDecreaseOut_Nickel.FlatStyle = FlatStyle.Flat;
            this.BtnDecreaseOut_Nickel.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecreaseOut_Nickel.ForeColor = Color.White;
            this.BtnDecreaseOut_Nickel.Location = new Point(173, 6);
            this.BtnDecreaseOut_Nickel.Margin = new Padding(0);
            this.BtnDecreaseOut_Nickel.Name = "BtnDecreaseOut_Nickel";
            this.BtnDecreaseOut_Nickel.Size = new Size(50, 41);
            this.BtnDecreaseOut_Nickel.TabIndex = 19;
            this.BtnDecreaseOut_Nickel.Text = "-";
            this.BtnDecreaseOut_Nickel.UseVisualStyleBackColor = false;
            this.BtnDecreaseOut_Nickel.Click += new EventHandler(this.CounterOut_Decreament);
            // 
            // BtnIncreaseOut_Nickel
            // 
            this.BtnIncreaseOut_Nickel.BackColor = Color.DeepSkyBlue;
            this.BtnIncreaseOut_Nickel.FlatStyle = FlatStyle.Flat;
            this.BtnIncreaseOut_Nickel.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncreaseOut_Nickel.ForeColor = Color.White;
            this.BtnIncreaseOut_Nickel.Location = new Point(119, 6);
            this.BtnIncreaseOut_Nickel.Margin = new Padding(0);
            this.BtnIncreaseOut_Nickel.Name = "BtnIncreaseOut_Nickel";
            this.BtnIncreaseOut_Nickel.Size = new Size(50, 41);
            this.BtnIncreaseOut_Nickel.TabIndex = 18;
            this.BtnIncreaseOut_Nickel.Text = "+";
            this.BtnIncreaseOut_Nickel.UseVisualStyleBackColor = false;
            this.BtnIncreaseOut_Nickel.Click += new EventHandler(this.CounterOut_Increament);
            // 
            // label26
            // 
            this.label26.AutoSize = true;
            this.label26.Font = new Font("Segoe UI", 15F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.label26.ForeColor = Color.OrangeRed;
            this.label26.Location = new Point(-2, 10);
            this.label26.Name = "label26";
            this.label26.Size = new Size(66, 28);
            this.label26.TabIndex = 23;
            this.label26.Text = "Nickle";
            // 
            // panel18
            // 
            this.panel18.BorderStyle = BorderStyle.FixedSingle;
            this.panel18.Controls.Add(this.TBCountOut_50);
            this.panel18.Controls.Add(this.btnOut_50);
            this.panel18.Controls.Add(this.BtnDecreaseOut_50);
            this.panel18.Controls.Add(this.BtnIncreaseOut_50);
            this.panel18.Controls.Add(this.label27);
            this.panel18.Location = new Point(4, 73);
            this.panel18.Margin = new Padding(1);
            this.panel18.Name = "panel18";
            this.panel18.Size = new Size(282, 54);
            this.panel18.TabIndex = 50;
            // 
            // TBCountOut_50
            // 
            this.TBCountOut_50.BorderStyle = BorderStyle.FixedSingle;
            this.TBCountOut_50.Enabled = false;
            this.TBCountOut_50.Font = new Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBCountOut_50.ForeColor = Color.OrangeRed;
            this.TBCountOut_50.Location = new Point(65, 11);
            this.TBCountOut_50.MaximumSize = new Size(40, 30);
            this.TBCountOut_50.MinimumSize = new Size(40, 30);
            this.TBCountOut_50.Name = "TBCountOut_50";
            this.TBCountOut_50.Size = new Size(40, 29);
            this.TBCountOut_50.TabIndex = 24;
            this.TBCountOut_50.Text = "0";
            this.TBCountOut_50.TextAlign = HorizontalAlignment.Center;
            // 
            // btnOut_50
            // 
            this.btnOut_50.BackColor = Color.MediumOrchid;
            this.btnOut_50.FlatStyle = FlatStyle.Flat;
            this.btnOut_50.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.btnOut_50.ForeColor = Color.White;
            this.btnOut_50.Location = new Point(221, 6);
            this.btnOut_50.Margin = new Padding(0);
            this.btnOut_50.Name = "btnOut_50";
            this.btnOut_50.Size = new Size(50, 41);
            this.btnOut_50.TabIndex = 19;
            this.btnOut_50.Text = "o";
            this.btnOut_50.UseVisualStyleBackColor = false;
            this.btnOut_50.Click += new EventHandler(this.CounterOut_Enable);
            // 
            // BtnDecreaseOut_50
            // 
            this.BtnDecreaseOut_50.BackColor = Color.LightCoral;
            this.BtnDecreaseOut_50.FlatStyle = FlatStyle.Flat;
            this.BtnDecreaseOut_50.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecreaseOut_50.ForeColor = Color.White;
            this.BtnDecreaseOut_50.Location = new Point(167, 5);
            this.BtnDecreaseOut_50.Margin = new Padding(0);
            this.BtnDecreaseOut_50.Name = "BtnDecreaseOut_50";
            this.BtnDecreaseOut_50.Size = new Size(50, 41);
            this.BtnDecreaseOut_50.TabIndex = 22;
            this.BtnDecreaseOut_50.Text = "-";
            this.BtnDecreaseOut_50.UseVisualStyleBackColor = false;
            this.BtnDecreaseOut_50.Click += new EventHandler(this.CounterOut_Decreament);
            // 
            // BtnIncreaseOut_50
            // 
            this.BtnIncreaseOut_50.BackColor = Color.DeepSkyBlue;
            this.BtnIncreaseOut_50.FlatStyle = FlatStyle.Flat;
            this.BtnIncreaseOut_50.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncreaseOut_50.ForeColor = Color.White;
            this.BtnIncreaseOut_50.Location = new Point(112, 5);
            this.BtnIncreaseOut_50.Margin = new Padding(0);
            this.BtnIncreaseOut_50.Name = "BtnIncreaseOut_50";
            this.BtnIncreaseOut_50.Size = new Size(50, 41);
            this.BtnIncreaseOut_50.TabIndex = 21;
            this.BtnIncreaseOut_50.Text = "+";
            this.BtnIncreaseOut_50.UseVisualStyleBackColor = false;
            this.BtnIncreaseOut_50.Click += new EventHandler(this.CounterOut_Increament);
            // 
            // label27
            // 
            this.label27.AutoSize = true;
            this.label27.Font = new Font("Segoe UI", 15F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.label27.ForeColor = Color.OrangeRed;
            this.label27.Location = new Point(-1, 9);
            this.label27.Name = "label27";
            this.label27.Size = new Size(45, 28);
            this.label27.TabIndex = 23;
            this.label27.Text = "$50";
            // 
            // panel19
            // 
            this.panel19.BorderStyle = BorderStyle.FixedSingle;
            this.panel19.Controls.Add(this.TBCountOut_20);
            this.panel19.Controls.Add(this.btnOut_20);
            this.panel19.Controls.Add(this.BtnDecreaseOut_20);
            this.panel19.Controls.Add(this.BtnIncreaseOut_20);
            this.panel19.Controls.Add(this.label28);
            this.panel19.Location = new Point(4, 140);
            this.panel19.Margin = new Padding(1);
            this.panel19.Name = "panel19";
            this.panel19.Size = new Size(282, 54);
            this.panel19.TabIndex = 51;
            // 
            // TBCountOut_20
            // 
            this.TBCountOut_20.BorderStyle = BorderStyle.FixedSingle;
            this.TBCountOut_20.Enabled = false;
            this.TBCountOut_20.Font = new Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBCountOut_20.ForeColor = Color.OrangeRed;
            this.TBCountOut_20.Location = new Point(65, 13);
            this.TBCountOut_20.MaximumSize = new Size(40, 30);
            this.TBCountOut_20.MinimumSize = new Size(40, 30);
            this.TBCountOut_20.Name = "TBCountOut_20";
            this.TBCountOut_20.Size = new Size(40, 29);
            this.TBCountOut_20.TabIndex = 24;
            this.TBCountOut_20.Text = "0";
            this.TBCountOut_20.TextAlign = HorizontalAlignment.Center;
            // 
            // btnOut_20
            // 
            this.btnOut_20.BackColor = Color.MediumOrchid;
            this.btnOut_20.FlatStyle = FlatStyle.Flat;
            this.btnOut_20.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.btnOut_20.ForeColor = Color.White;
            this.btnOut_20.Location = new Point(222, 7);
            this.btnOut_20.Margin = new Padding(0);
            this.btnOut_20.Name = "btnOut_20";
            this.btnOut_20.Size = new Size(50, 41);
            this.btnOut_20.TabIndex = 19;
            this.btnOut_20.Text = "o";
            this.btnOut_20.UseVisualStyleBackColor = false;
            this.btnOut_20.Click += new EventHandler(this.CounterOut_Enable);
            // 
            // BtnDecreaseOut_20
            // 
            this.BtnDecreaseOut_20.BackColor = Color.LightCoral;
            this.BtnDecreaseOut_20.FlatStyle = FlatStyle.Flat;
            this.BtnDecreaseOut_20.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecreaseOut_20.ForeColor = Color.White;
            this.BtnDecreaseOut_20.Location = new Point(167, 7);
            this.BtnDecreaseOut_20.Margin = new Padding(0);
            this.BtnDecreaseOut_20.Name = "BtnDecreaseOut_20";
            this.BtnDecreaseOut_20.Size = new Size(50, 41);
            this.BtnDecreaseOut_20.TabIndex = 22;
            this.BtnDecreaseOut_20.Text = "-";
            this.BtnDecreaseOut_20.UseVisualStyleBackColor = false;
            this.BtnDecreaseOut_20.Click += new EventHandler(this.CounterOut_Decreament);
            // 
            // BtnIncreaseOut_20
            // 
            this.BtnIncreaseOut_20.BackColor = Color.DeepSkyBlue;
            this.BtnIncreaseOut_20.FlatStyle = FlatStyle.Flat;
            this.BtnIncreaseOut_20.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncreaseOut_20.ForeColor = Color.White;
            this.BtnIncreaseOut_20.Location = new Point(112, 7);
            this.BtnIncreaseOut_20.Margin = new Padding(0);
            this.BtnIncreaseOut_20.Name = "BtnIncreaseOut_20";
            this.BtnIncreaseOut_20.Size = new Size(50, 41);
            this.BtnIncreaseOut_20.TabIndex = 21;
            this.BtnIncreaseOut_20.Text = "+";
            this.BtnIncreaseOut_20.UseVisualStyleBackColor = false;
            this.BtnIncreaseOut_20.Click += new EventHandler(this.CounterOut_Increament);
            // 
            // label28
            // 
            this.label28.AutoSize = true;
            this.label28.Font = new Font("Segoe UI", 15F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.label28.ForeColor = Color.OrangeRed;
            this.label28.Location = new Point(-2, 9);
            this.label28.Name = "label28";
            this.label28.Size = new Size(45, 28);
            this.label28.TabIndex = 23;
            this.label28.Text = "$20";
            // 
            // panel20
            // 
            this.panel20.BorderStyle = BorderStyle.FixedSingle;
            this.panel20.Controls.Add(this.TBCountOut_10);
            this.panel20.Controls.Add(this.button29);
            this.panel20.Controls.Add(this.btnOut_10);
            this.panel20.Controls.Add(this.BtnDecreaseOut_10);
            this.panel20.Controls.Add(this.BtnIncreaseOut_10);
            this.panel20.Controls.Add(this.label29);
            this.panel20.Location = new Point(4, 207);
            this.panel20.Margin = new Padding(1);
            this.panel20.Name = "panel20";
            this.panel20.Size = new Size(282, 54);
            this.panel20.TabIndex = 53;
            // 
            // TBCountOut_10
            // 
            this.TBCountOut_10.BorderStyle = BorderStyle.FixedSingle;
            this.TBCountOut_10.Enabled = false;
            this.TBCountOut_10.Font = new Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBCountOut_10.ForeColor = Color.OrangeRed;
            this.TBCountOut_10.Location = new Point(65, 11);
            this.TBCountOut_10.MaximumSize = new Size(40, 30);
            this.TBCountOut_10.MinimumSize = new Size(40, 30);
            this.TBCountOut_10.Name = "TBCountOut_10";
            this.TBCountOut_10.Size = new Size(40, 29);
            this.TBCountOut_10.TabIndex = 24;
            this.TBCountOut_10.Text = "0";
            this.TBCountOut_10.TextAlign = HorizontalAlignment.Center;
            // 
            // button29
            // 
            this.button29.BackColor = Color.MediumOrchid;
            this.button29.FlatStyle = FlatStyle.Flat;
            this.button29.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.button29.ForeColor = Color.White;
            this.button29.Location = new Point(223, -189);
            this.button29.Margin = new Padding(0);
            this.button29.Name = "button29";
            this.button29.Size = new Size(50, 41);
            this.button29.TabIndex = 19;
            this.button29.Text = "o";
            this.button29.UseVisualStyleBackColor = false;
            // 
            // btnOut_10
            // 
            this.btnOut_10.BackColor = Color.MediumOrchid;
            this.btnOut_10.FlatStyle = FlatStyle.Flat;
            this.btnOut_10.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.btnOut_10.ForeColor = Color.White;
            this.btnOut_10.Location = new Point(222, 6);
            this.btnOut_10.Margin = new Padding(0);
            this.btnOut_10.Name = "btnOut_10";
            this.btnOut_10.Size = new Size(50, 41);
            this.btnOut_10.TabIndex = 19;
            this.btnOut_10.Text = "o";
            this.btnOut_10.UseVisualStyleBackColor = false;
            this.btnOut_10.Click += new EventHandler(this.CounterOut_Enable);
            // 
            // BtnDecreaseOut_10
            // 
            this.BtnDecreaseOut_10.BackColor = Color.LightCoral;
            this.BtnDecreaseOut_10.FlatStyle = FlatStyle.Flat;
            this.BtnDecreaseOut_10.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecreaseOut_10.ForeColor = Color.White;
            this.BtnDecreaseOut_10.Location = new Point(167, 6);
            this.BtnDecreaseOut_10.Margin = new Padding(0);
            this.BtnDecreaseOut_10.Name = "BtnDecreaseOut_10";
            this.BtnDecreaseOut_10.Size = new Size(50, 41);
            this.BtnDecreaseOut_10.TabIndex = 22;
            this.BtnDecreaseOut_10.Text = "-";
            this.BtnDecreaseOut_10.UseVisualStyleBackColor = false;
            this.BtnDecreaseOut_10.Click += new EventHandler(this.CounterOut_Decreament);
            // 
            // BtnIncreaseOut_10
            // 
            this.BtnIncreaseOut_10.BackColor = Color.DeepSkyBlue;
            this.BtnIncreaseOut_10.FlatStyle = FlatStyle.Flat;
            this.BtnIncreaseOut_10.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncreaseOut_10.ForeColor = Color.White;
            this.BtnIncreaseOut_10.Location = new Point(112, 6);
            this.BtnIncreaseOut_10.Margin = new Padding(0);
            this.BtnIncreaseOut_10.Name = "BtnIncreaseOut_10";
            this.BtnIncreaseOut_10.Size = new Size(50, 41);
            this.BtnIncreaseOut_10.TabIndex = 21;
            this.BtnIncreaseOut_10.Text = "+";
            this.BtnIncreaseOut_10.UseVisualStyleBackColor = false;
            this.BtnIncreaseOut_10.Click += new EventHandler(this.CounterOut_Increament);
            // 
            // label29
            // 
            this.label29.AutoSize = true;
            this.label29.Font = new Font("Segoe UI", 15F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.label29.ForeColor = Color.OrangeRed;
            this.label29.Location = new Point(-2, 9);
            this.label29.Name = "label29";
            this.label29.Size = new Size(45, 28);
            this.label29.TabIndex = 23;
            this.label29.Text = "$10";
            // 
            // panel21
            // 
            this.panel21.BorderStyle = BorderStyle.FixedSingle;
            this.panel21.Controls.Add(this.TBCountOut_Dime);
            this.panel21.Controls.Add(this.btnOut_Dime);
            this.panel21.Controls.Add(this.BtnDecreaseOut_Dime);
            this.panel21.Controls.Add(this.BtnIncreaseOut_Dime);
            this.panel21.Controls.Add(this.label30);
            this.panel21.Location = new Point(298, 140);
            this.panel21.Margin = new Padding(1);
            this.panel21.Name = "panel21";
            this.panel21.Size = new Size(282, 54);
            this.panel21.TabIndex = 54;
            // 
            // TBCountOut_Dime
            // 
            this.TBCountOut_Dime.BorderStyle = BorderStyle.FixedSingle;
            this.TBCountOut_Dime.Enabled = false;
            this.TBCountOut_Dime.Font = new Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBCountOut_Dime.ForeColor = Color.OrangeRed;
            this.TBCountOut_Dime.Location = new Point(74, 13);
            this.TBCountOut_Dime.MaximumSize = new Size(40, 30);
            this.TBCountOut_Dime.MinimumSize = new Size(40, 30);
            this.TBCountOut_Dime.Name = "TBCountOut_Dime";
            this.TBCountOut_Dime.Size = new Size(40, 29);
            this.TBCountOut_Dime.TabIndex = 24;
            this.TBCountOut_Dime.Text = "0";
            this.TBCountOut_Dime.TextAlign = HorizontalAlignment.Center;
            // 
            // btnOut_Dime
            // 
            this.btnOut_Dime.BackColor = Color.MediumOrchid;
            this.btnOut_Dime.FlatStyle = FlatStyle.Flat;
            this.btnOut_Dime.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.btnOut_Dime.ForeColor = Color.White;
            this.btnOut_Dime.Location = new Point(226, 7);
            this.btnOut_Dime.Margin = new Padding(0);
            this.btnOut_Dime.Name = "btnOut_Dime";
            this.btnOut_Dime.Size = new Size(50, 41);
            this.btnOut_Dime.TabIndex = 19;
            this.btnOut_Dime.Text = "o";
            this.btnOut_Dime.UseVisualStyleBackColor = false;
            this.btnOut_Dime.Click += new EventHandler(this.CounterOut_Enable);
            // 
            // BtnDecreaseOut_Dime
            // 
            this.BtnDecreaseOut_Dime.BackColor = Color.LightCoral;
            this.BtnDecreaseOut_Dime.FlatStyle = FlatStyle.Flat;
            this.BtnDecreaseOut_Dime.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecreaseOut_Dime.ForeColor = Color.White;
            this.BtnDecreaseOut_Dime.Location = new Point(173, 5);
            this.BtnDecreaseOut_Dime.Margin = new Padding(0);
            this.BtnDecreaseOut_Dime.Name = "BtnDecreaseOut_Dime";
            this.BtnDecreaseOut_Dime.Size = new Size(50, 41);
            this.BtnDecreaseOut_Dime.TabIndex = 22;
            this.BtnDecreaseOut_Dime.Text = "-";
            this.BtnDecreaseOut_Dime.UseVisualStyleBackColor = false;
            this.BtnDecreaseOut_Dime.Click += new EventHandler(this.CounterOut_Decreament);
            // 
            // BtnIncreaseOut_Dime
            // 
            this.BtnIncreaseOut_Dime.BackColor = Color.DeepSkyBlue;
            this.BtnIncreaseOut_Dime.FlatStyle = FlatStyle.Flat;
            this.BtnIncreaseOut_Dime.Font = new Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncreaseOut_Dime.ForeColor = Color.White;
            this.BtnIncreaseOut_Dime.Location = new Point(119, 7);
            this.BtnIncreaseOut_Dime.Margin = new Padding(0);
            this.BtnIncreaseOut_Dime.Name = "BtnIncreaseOut_Dime";
            this.BtnIncreaseOut_Dime.Size = new Size(50, 41);
            this.BtnIncreaseOut_Dime.TabIndex = 21;
            this.BtnIncreaseOut_Dime.Text = "+";
            this.BtnIncreaseOut_Dime.UseVisualStyleBackColor = false;
            this.BtnIncreaseOut_Dime.Click += new EventHandler(this.CounterOut_Increament);
            // 
            // label30
            // 
            this.label30.AutoSize = true;
            this.label30.Font = new Font("Segoe UI", 15F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.label30.ForeColor = Color.OrangeRed;
            this.label30.Location = new Point(-2, 9);
            this.label30.Name = "label30";
            this.label30.Size = new Size(58, 28);
            this.label30.TabIndex = 23;
            this.label30.Text = "Dime";
            // 
            // TBUpdationAmtIn
            // 
            this.TBUpdationAmtIn.BackColor = Color.White;
            this.TBUpdationAmtIn.BorderStyle = BorderStyle.FixedSingle;
            this.TBUpdationAmtIn.Enabled = false;
            this.TBUpdationAmtIn.Font = new Font("Times New Roman", 18F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBUpdationAmtIn.ForeColor = Color.OrangeRed;
            this.TBUpdationAmtIn.Location = new Point(633, 151);
            this.TBUpdationAmtIn.Margin = new Padding(0);
            this.TBUpdationAmtIn.Name = "TBUpdationAmtIn";
            this.TBUpdationAmtIn.Size = new Size(94, 35);
            this.TBUpdationAmtIn.TabIndex = 55;
            this.TBUpdationAmtIn.Text = "\r\n0";
            this.TBUpdationAmtIn.TextAlign = HorizontalAlignment.Right;
            // 
            // label12
            // 
            this.label12.Font = new Font("Microsoft Sans Serif", 10F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.label12.ForeColor = Color.OrangeRed;
            this.label12.Location = new Point(633, 118);
            this.label12.Name = "label12";
            this.label12.Size = new Size(94, 23);
            this.label12.TabIndex = 56;
            this.label12.Text = "In";
            this.label12.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // TBUpdationAmtOut
            // 
            this.TBUpdationAmtOut.BackColor = Color.White;
            this.TBUpdationAmtOut.BorderStyle = BorderStyle.FixedSingle;
            this.TBUpdationAmtOut.Enabled = false;
            this.TBUpdationAmtOut.Font = new Font("Times New Roman", 18F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBUpdationAmtOut.ForeColor = Color.OrangeRed;
            this.TBUpdationAmtOut.Location = new Point(750, 151);
            this.TBUpdationAmtOut.Margin = new Padding(0);
            this.TBUpdationAmtOut.Name = "TBUpdationAmtOut";
            this.TBUpdationAmtOut.Size = new Size(94, 35);
            this.TBUpdationAmtOut.TabIndex = 55;
            this.TBUpdationAmtOut.Text = "\r\n0";
            this.TBUpdationAmtOut.TextAlign = HorizontalAlignment.Right;
            // 
            // label16
            // 
            this.label16.Font = new Font("Microsoft Sans Serif", 10F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.label16.ForeColor = Color.OrangeRed;
            this.label16.Location = new Point(750, 118);
            this.label16.Name = "label16";
            this.label16.Size = new Size(94, 23);
            this.label16.TabIndex = 56;
            this.label16.Text = "Out";
            this.label16.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // BtnInCount
            // 
            this.BtnInCount.Cursor = Cursors.Hand;
            this.BtnInCount.FlatStyle = FlatStyle.Flat;
            this.BtnInCount.Font = new Font("Microsoft Sans Serif", 9.25F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnInCount.ForeColor = Color.OrangeRed;
            this.BtnInCount.Location = new Point(19, 43);
            this.BtnInCount.Name = "BtnInCount";
            this.BtnInCount.Size = new Size(94, 33);
            this.BtnInCount.TabIndex = 41;
            this.BtnInCount.Text = "In Count";
            this.BtnInCount.UseVisualStyleBackColor = true;
            this.BtnInCount.Click += new EventHandler(this.BtnInCount_Click);
            // 
            // BtnOutCount
            // 
            this.BtnOutCount.Cursor = Cursors.Hand;
            this.BtnOutCount.FlatStyle = FlatStyle.Flat;
            this.BtnOutCount.Font = new Font("Microsoft Sans Serif", 9.25F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnOutCount.ForeColor = Color.OrangeRed;
            this.BtnOutCount.Location = new Point(127, 43);
            this.BtnOutCount.Name = "BtnOutCount";
            this.BtnOutCount.Size = new Size(94, 33);
            this.BtnOutCount.TabIndex = 41;
            this.BtnOutCount.Text = "Out Count";
            this.BtnOutCount.UseVisualStyleBackColor = true;
            this.BtnOutCount.Click += new EventHandler(this.BtnOutCount_Click);
            // 
            // label19
            // 
            this.label19.BackColor = Color.OrangeRed;
            this.label19.Location = new Point(11, 82);
            this.label19.Name = "label19";
            this.label19.Size = new Size(226, 1);
            this.label19.TabIndex = 62;
            // 
            // TBUpdationReason
            // 
            this.TBUpdationReason.BackColor = Color.White;
            this.TBUpdationReason.BorderStyle = BorderStyle.FixedSingle;
            this.TBUpdationReason.Font = new Font("Times New Roman", 18F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBUpdationReason.ForeColor = Color.OrangeRed;
            this.TBUpdationReason.Location = new Point(633, 318);
            this.TBUpdationReason.Margin = new Padding(0);
            this.TBUpdationReason.Multiline = true;
            this.TBUpdationReason.Name = "TBUpdationReason";
            this.TBUpdationReason.Size = new Size(211, 42);
            this.TBUpdationReason.TabIndex = 55;
            // 
            // label31
            // 
            this.label31.Font = new Font("Microsoft Sans Serif", 10F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.label31.ForeColor = Color.OrangeRed;
            this.label31.Location = new Point(633, 285);
            this.label31.Name = "label31";
            this.label31.Size = new Size(211, 23);
            this.label31.TabIndex = 56;
            this.label31.Text = "Reason";
            this.label31.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // ReserveAmtUpdate
            // 
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.BackColor = Color.White;
            this.BorderStyle = BorderStyle.FixedSingle;
            this.Controls.Add(this.PnlOut);
            this.Controls.Add(this.label19);
            this.Controls.Add(this.PnlIn);
            this.Controls.Add(this.LBLUpdateOn);
            this.Controls.Add(this.label14);
            this.Controls.Add(this.LBLUpdateBy);
            this.Controls.Add(this.label10);
            this.Controls.Add(this.label18);
            this.Controls.Add(this.label16);
            this.Controls.Add(this.label12);
            this.Controls.Add(this.label31);
            this.Controls.Add(this.label8);
            this.Controls.Add(this.TBUpdationAmtOut);
            this.Controls.Add(this.TBPreAmt);
            this.Controls.Add(this.TBUpdationReason);
            this.Controls.Add(this.TBUpdationAmtIn);
            this.Controls.Add(this.TBUpdatedAmt);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.BtnOutCount);
            this.Controls.Add(this.BtnInCount);
            this.Controls.Add(this.BtnSubmit);
            this.Controls.Add(this.BtnCancel);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.label1);
            this.Name = "ReserveAmtUpdate";
            this.Size = new Size(870, 491);
            this.Load += new EventHandler(this.ReserveAmtUpdate_Load);
            this.panel12.ResumeLayout(false);
            this.panel12.PerformLayout();
            this.panel11.ResumeLayout(false);
            this.panel11.PerformLayout();
            this.panel9.ResumeLayout(false);
            this.panel9.PerformLayout();
            this.panel7.ResumeLayout(false);
            this.panel7.PerformLayout();
            this.panel4.ResumeLayout(false);
            this.panel4.PerformLayout();
            this.panel5.ResumeLayout(false);
            this.panel5.PerformLayout();
            this.panel6.ResumeLayout(false);
            this.panel6.PerformLayout();
            this.panel10.ResumeLayout(false);
            this.panel10.PerformLayout();
            this.panel13.ResumeLayout(false);
            this.panel13.PerformLayout();
            this.panel14.ResumeLayout(false);
            this.panel14.PerformLayout();
            this.PnlIn.ResumeLayout(false);
            this.PnlOut.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.panel2.PerformLayout();
            this.panel3.ResumeLayout(false);
            this.panel3.PerformLayout();
            this.panel8.ResumeLayout(false);
            this.panel8.PerformLayout();
            this.panel15.ResumeLayout(false);
            this.panel15.PerformLayout();
            this.panel16.ResumeLayout(false);
            this.panel16.PerformLayout();
            this.panel17.ResumeLayout(false);
            this.panel17.PerformLayout();
            this.panel18.ResumeLayout(false);
            this.panel18.PerformLayout();
            this.panel19.ResumeLayout(false);
            this.panel19.PerformLayout();
            this.panel20.ResumeLayout(false);
            this.panel20.PerformLayout();
            this.panel21.ResumeLayout(false);
            this.panel21.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        /// <summary>
        /// Filled with the last update time, from the stored status or, after a save, the current
        /// time.
        /// </summary>
        private Label LBLUpdateOn;
        private Label label14;
        /// <summary>
        /// Filled with who updated last, from the stored status or, after a save, the login name.
        /// </summary>
        private Label LBLUpdateBy;
        private Label label10;
        private Label label8;
        /// <summary>
        /// Holds the In sum under the "After Updation Amount" caption. Submit compares it with
        /// TBPreAmt, and SubmitTrue saves it on an In save.
        /// </summary>
        private TextBox TBUpdatedAmt;
        private Panel panel12;
        /// <summary>
        /// Each denomination row has a count box, an "o" enable button, and "+" and "-" buttons.
        /// The In rows are named TBCount_, btn_, BtnIncrease_ and BtnDecrease_ followed by the
        /// denomination.
        /// </summary>
        private TextBox TBCount_Dime;
        private Button btn_Dime;
        private Button BtnDecrease_Dime;
        private Button BtnIncrease_Dime;
        private Label label7;
        private Panel panel11;
        private TextBox TBCount_10;
        private Button button2;
        private Button btn_10;
        private Button BtnDecrease_10;
        private Button BtnIncrease_10;
        private Label label17;
        private Panel panel9;
        private TextBox TBCount_20;
        private Button btn_20;
        private Button BtnDecrease_20;
        private Button BtnIncrease_20;
        private Label label15;
        private Panel panel7;
        private TextBox TBCount_50;
        private Button btn_50;
        private Button BtnDecrease_50;
        private Button BtnIncrease_50;
        private Label label13;
        private Panel panel4;
        private TextBox TBCount_Nickle;
        private Button btn_Nickle;
        private Button BtnDecrease_Nickle;
        private Button BtnIncrease_Nickle;
        private Label label5;
        private Panel panel5;
        private TextBox TBCount_100;
        private Button btn_100;
        private Button BtnDecrease_100;
        private Button BtnIncrease_100;
        private Label label11;
        private Panel panel6;
        private TextBox TBCount_1;
        private Button btn_1;
        private Button BtnDecrease_1;
        private Button BtnIncrease_1;
        private Label label21;
        private Panel panel10;
        private TextBox TBCount_5;
        private Button btn_5;
        private Button BtnDecrease_5;
        private Button BtnIncrease_5;
        private Label lbl5;
        private Panel panel13;
        private TextBox TBCount_Quarter;
        private Button btn_Quarter;
        private Button BtnDecrease_Quarter;
        private Button BtnIncrease_Quarter;
        private Label label9;
        private Panel panel14;
        private TextBox TBCount_Penny;
        private Button btn_Penny;
        private Button BtnDecrease_Penny;
        private Label label6;
        private Button BtnIncrease_Penny;
        private Label label3;
        private Label label4;
        private Button BtnSubmit;
        private Button BtnCancel;
        private Label label2;
        private Label label1;
        /// <summary>
        /// Shows the stored total before the pending change; SubmitTrue logs it as the balance
        /// before the update.
        /// </summary>
        private TextBox TBPreAmt;
        private Label label18;
        /// <summary>
        /// Whether this panel is visible is the direction flag: Submit and SubmitTrue treat a
        /// visible PnlIn as adding and anything else as removing.
        /// </summary>
        private Panel PnlIn;
        /// <summary>
        /// Holds the ten Out rows, whose names insert Out after TBCount, btn, BtnIncrease and
        /// BtnDecrease.
        /// </summary>
        private Panel PnlOut;
        private Panel panel2;
        private TextBox TBCountOut_100;
        private Button btnOut_100;
        private Button BtnDecreaseOut_100;
        private Button BtnIncreaseOut_100;
        private Label label20;
        private Panel panel3;
        private TextBox TBCountOut_Penny;
        private Button btnOut_Penny;
        private Button BtnDecreaseOut_Penny;
        private Label label22;
        private Button BtnIncreaseOut_Penny;
        private Panel panel8;
        private TextBox TBCountOut_Quarter;
        private Button btnOut_Quarter;
        private Button BtnDecreaseOut_Quarter;
        private Button BtnIncreaseOut_Quarter;
        private Label label23;
        private Panel panel15;
        private TextBox TBCountOut_5;
        private Button btnOut_5;
        private Button BtnDecreaseOut_5;
        private Button BtnIncreaseOut_5;
        private Label label24;
        private Panel panel16;
        private TextBox TBCountOut_1;
        private Button btnOut_1;
        private Button BtnDecreaseOut_1;
        private Button BtnIncreaseOut_1;
        private Label label25;
        private Panel panel17;
        private TextBox TBCountOut_Nickel;
        private Button btnOut_Nickel;
        private Button BtnDecreaseOut_Nickel;
        private Button BtnIncreaseOut_Nickel;
        private Label label26;
        private Panel panel18;
        private TextBox TBCountOut_50;
        private Button btnOut_50;
        private Button BtnDecreaseOut_50;
        private Button BtnIncreaseOut_50;
        private Label label27;
        private Panel panel19;
        private TextBox TBCountOut_20;
        private Button btnOut_20;
        private Button BtnDecreaseOut_20;
        private Button BtnIncreaseOut_20;
        private Label label28;
        private Panel panel20;
        private TextBox TBCountOut_10;
        private Button button29;
        private Button btnOut_10;
        private Button BtnDecreaseOut_10;
        private Button BtnIncreaseOut_10;
        private Label label29;
        private Panel panel21;
        private TextBox TBCountOut_Dime;
        private Button btnOut_Dime;
        private Button BtnDecreaseOut_Dime;
        private Button BtnIncreaseOut_Dime;
        private Label label30;
        /// <summary>
        /// Set only to the stored total in this class; SubmitTrue does not read it.
        /// </summary>
        private TextBox TBUpdationAmtIn;
        private Label label12;
        /// <summary>
        /// Holds the Out sum. Submit compares it with TBPreAmt, and SubmitTrue saves it on an Out
        /// save.
        /// </summary>
        private TextBox TBUpdationAmtOut;
        private Label label16;
        /// <summary>
        /// Disabled by ReserveStatus(InOutStatus) when the stored status is 0, which keeps the
        /// screen on the Out panel.
        /// </summary>
        private Button BtnInCount;
        /// <summary>
        /// Disabled by Load and by ReserveStatus(InOutStatus) when the stored status is 1, which
        /// keeps the screen on the In panel.
        /// </summary>
        private Button BtnOutCount;
        private Label label19;
        /// <summary>
        /// Free text passed with each save and written to the log; RetriveUpdatedValue clears it
        /// after a confirmed save.
        /// </summary>
        private TextBox TBUpdationReason;
        private Label label31;
        #endregion
    }
}
