/*
 * Drives a cash-counting dialog in which the user tallies notes and coins by denomination and
 * keeps the running total in txtEndOfDay. The form can store the tally as a ReserveCount row and
 * print it as a receipt. Each +, - and toggle click reads the current total back from txtEndOfDay,
 * changes it by the face value of the clicked denomination and writes it back, so the text box,
 * not a field, carries the total between clicks. On OK the counts are inserted and
 * SessionVariables.ReserveAmtValue receives the total; before that, a receipt can optionally be
 * rendered from the day's highest-ID ReserveCount row to EMF page files and printed page by page.
 * Whoever subscribed to UpdateEventHandler is notified just before the form closes through OK or
 * the close icon.
 */
using Microsoft.PointOfService;
using Microsoft.Reporting.WinForms;
using ObdeRo.App_Code;
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;

namespace ObdeRo
{
    public partial class ReserveAmtCount : Form
    {
        #region Proprty Intilaize
        ObdeRoFrontPage ObjObdeRoFront = new ObdeRoFrontPage();

        /// <summary>
        /// Backing delegate for UpdateEventHandler. The add and remove accessors swap it
        /// atomically, and pictureBox1_Click and btnOK_Click invoke it directly before closing.
        /// </summary>
        updatedelegate updateHandler;
        /// <summary>
        /// EMF page streams produced by Export through CreateStream, one per rendered page.
        /// PrintPage reads them in order by pageIndex, and Print closes them all after printing.
        /// </summary>
        IList<Stream> streams;

        /// <summary>
        /// Scratch copy of the running total. Each click handler parses it from txtEndOfDay,
        /// adjusts it and writes it back, so its value left over between clicks is never relied on.
        /// </summary>
        public decimal TotalCashInHand = 0;
        /// <summary>
        /// Scratch count for the denomination being changed, read from that denomination's text box
        /// at the start of each case; an empty text box counts as 0.
        /// </summary>
        public int CurrCounter = 0;
        /// <summary>
        /// Index of the next EMF stream to print. PrintReserveReceipt resets it to 0 before each
        /// print run, and PrintPage advances it once per page.
        /// </summary>
        private int pageIndex = 0;
        #endregion

        /// <summary>
        /// Builds the designer layout. All counts start at "0", the count boxes start disabled and
        /// the +/- buttons start enabled, which puts every denomination in button-counting mode.
        /// </summary>
        public ReserveAmtCount()
        {
            InitializeComponent();
        }
        /// <summary>
        /// The overloads taking a StartOfDay, CashInHand, ShiftCloseCashInHand or EndOfDay only
        /// build the layout like the parameterless one; the passed form is not kept.
        /// </summary>
        public ReserveAmtCount(StartOfDay PI)
        {
            InitializeComponent();
        }
        public ReserveAmtCount(CashInHand PI)
        {
            InitializeComponent();
        }
        public ReserveAmtCount(ShiftCloseCashInHand PI)
        {
            InitializeComponent();
        }
        public ReserveAmtCount(EndOfDay PI)
        {
            InitializeComponent();
        }

        #region Delegate
        /// <summary>
        /// Signature of subscribers to UpdateEventHandler: sender is this form and Args carries an
        /// optional string.
        /// </summary>
        public delegate void updatedelegate(object sender, UpdateEventArgs Args);
        /// <summary>
        /// Custom event accessors that update updateHandler without a lock, so subscriptions made
        /// from different threads at the same moment do not overwrite each other.
        /// </summary>
        public event updatedelegate UpdateEventHandler
        {
            add
            {
                // Snapshot of the current delegate list. The loop below retries from the latest
                // value whenever another thread changed updateHandler in between.
                updatedelegate savehandler = updateHandler;
                updatedelegate newhandler;
                do
                {
                    newhandler = savehandler;
                    updatedelegate updhandler = (updatedelegate)System.Delegate.Combine(newhandler, value);
                    // CompareExchange stores the combined delegate only if updateHandler still
                    // equals the snapshot, and it returns what it found. A mismatch means another
                    // change got in first, so the loop combines again with that newer list.
                    savehandler = System.Threading.Interlocked.CompareExchange(ref updateHandler, updhandler, newhandler);
                } while (!ReferenceEquals(savehandler, newhandler));
            }
            remove
            {
                updatedelegate savehandler = updateHandler;
                updatedelegate newhandler;
                do
                {
                    newhandler = savehandler;
                    // Delegate.Remove drops the last occurrence of value from the invocation list.
                    // Removing a handler that was never added leaves the list unchanged, and the
                    // same compare-and-swap retry applies.
                    updatedelegate upddeletehandler = (updatedelegate)System.Delegate.Remove(newhandler, value);
                    savehandler = System.Threading.Interlocked.CompareExchange(ref updateHandler, upddeletehandler, newhandler);
                } while (!ReferenceEquals(savehandler, newhandler));
            }
        }
        /// <summary>
        /// Payload for UpdateEventHandler. Both places in this form that raise the event pass a new
        /// instance without setting Data, so the counted amount itself travels only through
        /// SessionVariables.ReserveAmtValue.
        /// </summary>
        public class UpdateEventArgs : EventArgs
        {
            string data;
            public string Data
            {
                get
                {
                    return data;
                }
                set
                {
                    data = value;
                }
            }
        }
        #endregion

        #region LoadData
        /// <summary>
        /// Set Default Values
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ReserveAmtCount_Load(object sender, EventArgs e)
        {
            // Resetting the shared reserve value first means that closing through the close icon
            // leaves it at 0; only btnOK_Click's success path writes a counted amount.
            SessionVariables.ReserveAmtValue = 0;
            // The report viewer sits outside panel2's visible area at a tiny size. It is refreshed
            // here but only receives data later, in PrintReserveReceipt.
            reportViewer1.RefreshReport();
            reportViewer1.RefreshReport();
        }

        /// <summary>
        /// Form Close Icon Event
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void pictureBox1_Click(object sender, EventArgs e)
        {
            // Close icon: notifies subscribers with an empty UpdateEventArgs and closes without
            // saving anything, so SessionVariables.ReserveAmtValue keeps the 0 set on load.
            UpdateEventArgs args = new UpdateEventArgs();
            updateHandler(this, args);
            Close();
        }

        /// <summary>
        /// Clear All Counters
        /// </summary>
        private void ClearCounter()
        {
            // Resets the total and all ten counts to "0" when the user declines the OK
            // confirmation. The enabled state of the count boxes and +/- buttons is left as the
            // toggle buttons last set it.
            try
            {
                // Plain "0" replaces the designer's line break followed by 0; both parse as 0 in
                // the click handlers.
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
            catch (Exception)
            { }
        }

        /// <summary>
        /// Increase Counter work base of Currency value
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void Counter_Increament(object sender, EventArgs e)
        {
            // All ten + buttons share this handler. The total is re-read from txtEndOfDay on every
            // click so that changes made by the toggle buttons and ClearCounter, which edit only
            // the text, are included.
            try
            {

                // A text made of just a line break is taken as 0; any other text is parsed. The
                // designer's initial line break followed by 0 parses as 0 because leading white
                // space is allowed. Text that is not a number throws and ends in the alert below.
                if (txtEndOfDay.Text == "\r\n")
                {
                    TotalCashInHand = 0;
                }
                else
                {
                    TotalCashInHand = Convert.ToDecimal(txtEndOfDay.Text);
                }
                // The case is chosen by the sender's Name, so renaming a + button in the designer
                // makes its clicks fall through every case without counting. A sender that is not
                // a Button throws InvalidCastException.
                Button btnCommand = (Button)sender;

                switch (btnCommand.Name)
                {
                    // Each case adds one unit of its face value to the total and one to its count,
                    // then writes both back. Example: with the total at 120 and TBCount_100 at 1,
                    // a click gives a count of 2 and a total of 220.
                    case "BtnIncrease_100":

                        // An empty count box counts as 0; any other non-numeric text throws before
                        // the total or count is written.
                        CurrCounter = TBCount_100.Text == "" ? 0 : Convert.ToInt32(TBCount_100.Text);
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

                        // Coin cases add decimal face values, so the total keeps exact cents.
                        // Example: 220 plus one quarter gives 220.25, and after three quarters in
                        // all the total is 220.75 with TBCount_Quarter at 3.
                        CurrCounter = TBCount_Quarter.Text == "" ? 0 : Convert.ToInt32(TBCount_Quarter.Text);
                        TotalCashInHand = TotalCashInHand + 0.25m;
                        CurrCounter++;
                        TBCount_Quarter.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_Dime":

                        CurrCounter = TBCount_Dime.Text == "" ? 0 : Convert.ToInt32(TBCount_Dime.Text);
                        TotalCashInHand = TotalCashInHand + 0.10m;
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
                        // A penny adds 0.01m. Because the text is reparsed each time, 0.99 plus
                        // one penny becomes 1.00 and later sums keep two decimal places.
                        TotalCashInHand = TotalCashInHand + 0.01m;
                        CurrCounter++;
                        TBCount_Penny.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                }
            }
            catch (Exception Ex)
            {
                // Parse and cast failures end here. Every case converts before it writes, so the
                // text boxes keep their previous values when the alert is shown.
                AlnorexGlobleMth.ShowAlertBox("Error", Ex.Message);
            }
        }

        /// <summary>
        /// Decrease Counter work base of Currency value
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void Counter_Decreament(object sender, EventArgs e)
        {
            // Mirror of Counter_Increament for the ten - buttons, with guards that keep each count
            // from going below 0.
            try
            {
                if (txtEndOfDay.Text == "\r\n")
                {
                    TotalCashInHand = 0;
                }
                else
                {
                    TotalCashInHand = Convert.ToDecimal(txtEndOfDay.Text);
                }

                Button btnCommand = (Button)sender;

                switch (btnCommand.Name)
                {
                    case "BtnDecrease_100":

                        CurrCounter = TBCount_100.Text == "" ? 0 : Convert.ToInt32(TBCount_100.Text);
                        // The total drops by the face value only when both the total and the count
                        // are above 0. Example: a total of 45 with two $20 notes becomes 25 with a
                        // count of 1; a further click at a count of 0 changes neither value.
                        if (TotalCashInHand > 0)
                            if (CurrCounter > 0)
                                TotalCashInHand = TotalCashInHand - 100;


                        // This test comes after the total update, so the check above still sees
                        // the count before it is lowered.
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_100.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();

                        break;
                    case "BtnDecrease_50":

                        CurrCounter = TBCount_50.Text == "" ? 0 : Convert.ToInt32(TBCount_50.Text);
                        if (TotalCashInHand > 0)
                            if (CurrCounter > 0)
                                TotalCashInHand = TotalCashInHand - 50;

                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_50.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_20":

                        CurrCounter = TBCount_20.Text == "" ? 0 : Convert.ToInt32(TBCount_20.Text);
                        if (TotalCashInHand > 0)
                            if (CurrCounter > 0)
                                TotalCashInHand = TotalCashInHand - 20;

                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_20.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_10":

                        CurrCounter = TBCount_10.Text == "" ? 0 : Convert.ToInt32(TBCount_10.Text);
                        if (TotalCashInHand > 0)
                            if (CurrCounter > 0)
                                TotalCashInHand = TotalCashInHand - 10;

                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_10.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_5":

                        CurrCounter = TBCount_5.Text == "" ? 0 : Convert.ToInt32(TBCount_5.Text);
                        if (TotalCashInHand > 0)
                            if (CurrCounter > 0)
                                TotalCashInHand = TotalCashInHand - 5;

                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_5.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_1":

                        CurrCounter = TBCount_1.Text == "" ? 0 : Convert.ToInt32(TBCount_1.Text);
                        if (TotalCashInHand > 0)
                            if (CurrCounter > 0)
                                TotalCashInHand = TotalCashInHand - 1;

                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_1.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Quarter":

                        CurrCounter = TBCount_Quarter.Text == "" ? 0 : Convert.ToInt32(TBCount_Quarter.Text);
                        // For coins the same guards apply. Example: a total of 0.30 made of one
                        // quarter and one nickel becomes 0.05 after a quarter click, with
                        // TBCount_Quarter at 0.
                        if (TotalCashInHand > 0)
                            if (CurrCounter > 0)
                                TotalCashInHand = TotalCashInHand - 0.25m;

                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_Quarter.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Dime":

                        CurrCounter = TBCount_Dime.Text == "" ? 0 : Convert.ToInt32(TBCount_Dime.Text);
                        if (TotalCashInHand > 0)
                            if (CurrCounter > 0)
                                TotalCashInHand = TotalCashInHand - 0.10m;

                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_Dime.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Nickle":

                        CurrCounter = TBCount_Nickle.Text == "" ? 0 : Convert.ToInt32(TBCount_Nickle.Text);
                        if (TotalCashInHand > 0)
                            if (CurrCounter > 0)
                                TotalCashInHand = TotalCashInHand - 0.05m;

                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_Nickle.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Penny":

                        CurrCounter = TBCount_Penny.Text == "" ? 0 : Convert.ToInt32(TBCount_Penny.Text);
                        if (TotalCashInHand > 0)
                            if (CurrCounter > 0)
                                TotalCashInHand = TotalCashInHand - 0.01m;

                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_Penny.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;


                }
            }
            catch (Exception Ex)
            {
                // Errors such as non-numeric text or an unexpected sender are reported in an alert
                // instead of being thrown to the caller.
                AlnorexGlobleMth.ShowAlertBox("Error", Ex.Message);
            }
        }

        /// <summary>
        /// Enable & Disable individual counters
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void Counter_Enable(object sender, EventArgs e)
        {
            // Each o button toggles its denomination between counting with the +/- buttons and
            // typing a count directly. The count box's Enabled flag holds that state: disabled
            // means button mode, enabled means typing mode.
            try
            {
                Button btnCommand = (Button)sender;
                int currcounter;
                decimal endofdaycash;
                switch (btnCommand.Name)
                {
                    case "btn_100":

                        // Leaving typing mode re-enables and recolours the +/- buttons, adds count
                        // times face value to the total and locks the box again. Example: 3 typed
                        // in TBCount_100 with a total of 15.50 gives 315.50.
                        if (TBCount_100.Enabled)
                        {
                            BtnIncrease_100.Enabled = true;
                            BtnDecrease_100.Enabled = true;
                            BtnIncrease_100.BackColor = Color.DeepSkyBlue;
                            BtnDecrease_100.BackColor = Color.LightCoral;
                            currcounter = Convert.ToInt32(TBCount_100.Text);
                            endofdaycash = Convert.ToDecimal(txtEndOfDay.Text);
                            // The repeated addition equals count times face value. A typed count
                            // of 0 or less skips the loop and adds nothing.
                            for (int i = 0; i < currcounter; i++)
                            {
                                endofdaycash = endofdaycash + 100;
                            }
                            txtEndOfDay.Text = endofdaycash.ToString();
                            TBCount_100.Enabled = false;
                        }
                        else
                        {
                            // Entering typing mode disables and pales the +/- buttons, takes count
                            // times face value off the total, sets the count to 0 and unlocks the
                            // box. The denomination then contributes nothing until the next toggle
                            // adds the typed count back. Example: a count of 2 with a total of 230
                            // gives a total of 30 and a count of 0.
                            BtnIncrease_100.Enabled = false;
                            BtnDecrease_100.Enabled = false;
                            BtnIncrease_100.BackColor = Color.LightSkyBlue;
                            BtnDecrease_100.BackColor = Color.LightPink;
                            currcounter = Convert.ToInt32(TBCount_100.Text);
                            endofdaycash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < currcounter; i++)
                            {
                                endofdaycash = endofdaycash - 100;
                            }
                            txtEndOfDay.Text = endofdaycash.ToString();
                            // Resetting to 0 after subtracting keeps the total in step with the
                            // count, so the next toggle adds only what is then typed.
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
                            currcounter = Convert.ToInt32(TBCount_50.Text);
                            endofdaycash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < currcounter; i++)
                            {
                                endofdaycash = endofdaycash + 50;
                            }
                            txtEndOfDay.Text = endofdaycash.ToString();
                            TBCount_50.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_50.Enabled = false;
                            BtnDecrease_50.Enabled = false;
                            BtnIncrease_50.BackColor = Color.LightSkyBlue;
                            BtnDecrease_50.BackColor = Color.LightPink;
                            currcounter = Convert.ToInt32(TBCount_50.Text);
                            endofdaycash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < currcounter; i++)
                            {
                                endofdaycash = endofdaycash - 50;
                            }
                            txtEndOfDay.Text = endofdaycash.ToString();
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
                            currcounter = Convert.ToInt32(TBCount_20.Text);
                            endofdaycash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < currcounter; i++)
                            {
                                endofdaycash = endofdaycash + 20;
                            }
                            txtEndOfDay.Text = endofdaycash.ToString();
                            TBCount_20.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_20.Enabled = false;
                            BtnDecrease_20.Enabled = false;
                            BtnIncrease_20.BackColor = Color.LightSkyBlue;
                            BtnDecrease_20.BackColor = Color.LightPink;
                            currcounter = Convert.ToInt32(TBCount_20.Text);
                            endofdaycash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < currcounter; i++)
                            {
                                endofdaycash = endofdaycash - 20;
                            }
                            txtEndOfDay.Text = endofdaycash.ToString();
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
                            currcounter = Convert.ToInt32(TBCount_10.Text);
                            endofdaycash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < currcounter; i++)
                            {
                                endofdaycash = endofdaycash + 10;
                            }
                            txtEndOfDay.Text = endofdaycash.ToString();
                            TBCount_10.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_10.Enabled = false;
                            BtnDecrease_10.Enabled = false;
                            BtnIncrease_10.BackColor = Color.LightSkyBlue;
                            BtnDecrease_10.BackColor = Color.LightPink;
                            currcounter = Convert.ToInt32(TBCount_10.Text);
                            endofdaycash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < currcounter; i++)
                            {
                                endofdaycash = endofdaycash - 10;
                            }
                            txtEndOfDay.Text = endofdaycash.ToString();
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
                            currcounter = Convert.ToInt32(TBCount_5.Text);
                            endofdaycash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < currcounter; i++)
                            {
                                endofdaycash = endofdaycash + 5;
                            }
                            txtEndOfDay.Text = endofdaycash.ToString();
                            TBCount_5.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_5.Enabled = false;
                            BtnDecrease_5.Enabled = false;
                            BtnIncrease_5.BackColor = Color.LightSkyBlue;
                            BtnDecrease_5.BackColor = Color.LightPink;
                            currcounter = Convert.ToInt32(TBCount_5.Text);
                            endofdaycash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < currcounter; i++)
                            {
                                endofdaycash = endofdaycash - 5;
                            }
                            txtEndOfDay.Text = endofdaycash.ToString();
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
                            currcounter = Convert.ToInt32(TBCount_1.Text);
                            endofdaycash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < currcounter; i++)
                            {
                                endofdaycash = endofdaycash + 1;
                            }
                            txtEndOfDay.Text = endofdaycash.ToString();
                            TBCount_1.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_1.Enabled = false;
                            BtnDecrease_1.Enabled = false;
                            BtnIncrease_1.BackColor = Color.LightSkyBlue;
                            BtnDecrease_1.BackColor = Color.LightPink;
                            currcounter = Convert.ToInt32(TBCount_1.Text);
                            endofdaycash = Convert.ToDecimal(txtEndOfDay.Text);
                            for (int i = 0; i < currcounter; i++)
                            {
                                endofdaycash = endofdaycash - 1;
                            }
                            txtEndOfDay.Text = endofdaycash.ToString();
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
                            currcounter = Convert.ToInt32(TBCount_Quarter.Text);
                            endofdaycash = Convert.ToDecimal(txtEndOfDay.Text);
                            // The quarter value is a double literal converted to decimal, which
                            // gives exactly 0.25. Example: 4 typed quarters add 1.00.
                            decimal quarteramount = Convert.ToDecimal(0.25);
                            for (int i = 0; i < currcounter; i++)
                            {
                                endofdaycash = endofdaycash + quarteramount;
                            }
                            txtEndOfDay.Text = endofdaycash.ToString();
                            TBCount_Quarter.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Quarter.Enabled = false;
                            BtnDecrease_Quarter.Enabled = false;
                            BtnIncrease_Quarter.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Quarter.BackColor = Color.LightPink;
                            currcounter = Convert.ToInt32(TBCount_Quarter.Text);
                            endofdaycash = Convert.ToDecimal(txtEndOfDay.Text);
                            decimal quarteramount = Convert.ToDecimal(0.25);
                            for (int i = 0; i < currcounter; i++)
                            {
                                endofdaycash = endofdaycash - quarteramount;
                            }
                            txtEndOfDay.Text = endofdaycash.ToString();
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
                            currcounter = Convert.ToInt32(TBCount_Dime.Text);
                            endofdaycash = Convert.ToDecimal(txtEndOfDay.Text);
                            // Dimes use a 0.10 value the same way. Example: 7 typed dimes added to
                            // 2.00 give 2.70.
                            decimal dimeamount = Convert.ToDecimal(0.10);
                            for (int i = 0; i < currcounter; i++)
                            {
                                endofdaycash = endofdaycash + dimeamount;
                            }
                            txtEndOfDay.Text = endofdaycash.ToString();
                            TBCount_Dime.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Dime.Enabled = false;
                            BtnDecrease_Dime.Enabled = false;
                            BtnIncrease_Dime.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Dime.BackColor = Color.LightPink;
                            currcounter = Convert.ToInt32(TBCount_Dime.Text);
                            endofdaycash = Convert.ToDecimal(txtEndOfDay.Text);
                            decimal dimeamount = Convert.ToDecimal(0.10);
                            for (int i = 0; i < currcounter; i++)
                            {
                                endofdaycash = endofdaycash - dimeamount;
                            }
                            txtEndOfDay.Text = endofdaycash.ToString();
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
                            currcounter = Convert.ToInt32(TBCount_Nickle.Text);
                            endofdaycash = Convert.ToDecimal(txtEndOfDay.Text);
                            decimal nickleamount = Convert.ToDecimal(0.05);
                            for (int i = 0; i < currcounter; i++)
                            {
                                endofdaycash = endofdaycash + nickleamount;
                            }
                            txtEndOfDay.Text = endofdaycash.ToString();
                            TBCount_Nickle.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Nickle.Enabled = false;
                            BtnDecrease_Nickle.Enabled = false;
                            BtnIncrease_Nickle.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Nickle.BackColor = Color.LightPink;
                            currcounter = Convert.ToInt32(TBCount_Nickle.Text);
                            endofdaycash = Convert.ToDecimal(txtEndOfDay.Text);
                            decimal nickleamount = Convert.ToDecimal(0.05);
                            for (int i = 0; i < currcounter; i++)
                            {
                                endofdaycash = endofdaycash - nickleamount;
                            }
                            txtEndOfDay.Text = endofdaycash.ToString();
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
                            currcounter = Convert.ToInt32(TBCount_Penny.Text);
                            endofdaycash = Convert.ToDecimal(txtEndOfDay.Text);
                            decimal pennyamount = Convert.ToDecimal(0.01);
                            for (int i = 0; i < currcounter; i++)
                            {
                                endofdaycash = endofdaycash + pennyamount;
                            }
                            txtEndOfDay.Text = endofdaycash.ToString();
                            TBCount_Penny.Enabled = false;
                        }
                        else
                        {
                            BtnIncrease_Penny.Enabled = false;
                            BtnDecrease_Penny.Enabled = false;
                            BtnIncrease_Penny.BackColor = Color.LightSkyBlue;
                            BtnDecrease_Penny.BackColor = Color.LightPink;
                            currcounter = Convert.ToInt32(TBCount_Penny.Text);
                            endofdaycash = Convert.ToDecimal(txtEndOfDay.Text);
                            // Pennies take one cent per counted coin on the way into typing mode.
                            // Example: 12 pennies taken from 5.12 leave 5.00.
                            decimal pennyamount = Convert.ToDecimal(0.01);
                            for (int i = 0; i < currcounter; i++)
                            {
                                endofdaycash = endofdaycash - pennyamount;
                            }
                            txtEndOfDay.Text = endofdaycash.ToString();
                            TBCount_Penny.Text = "0";
                            TBCount_Penny.Enabled = true;
                        }

                        break;

                }
            }
            catch (Exception Ex)
            {
                // Non-numeric text in a count box or in the total makes a conversion throw, and
                // the error is reported here.
                AlnorexGlobleMth.ShowAlertBox("Error", Ex.Message);
            }
        }

        #endregion

        #region Print Receipt
        /// <summary>
        /// Print Reserve Amount Receipt
        /// </summary>
        private void PrintReserveReceipt()
        {
            // Fills the hidden report viewer's local report from two typed data sets, renders it
            // to EMF page files and sends them to the printer. It runs after InsertReserveAmtData,
            // because GetSODDetails reads back the row that call wrote.
            reportViewer1.ProcessingMode = ProcessingMode.Local;
            // The path is relative, so the RDLC file is looked up from the process's current
            // directory.
            reportViewer1.LocalReport.ReportPath = @"RDLCReports\RegisterReceipt.rdlc";
            reportViewer1.LocalReport.EnableExternalImages = true;

            // Company heading data, passed to the report as DataSet1.
            RegisterReceiptDataSet Cols = GetComData();
            RegisterReceiptDataSet GetReport = GetSODDetails();      //Bind Reserve Amount Details

            // The names DataSet1 and DataSet2 must match the data set names declared in the RDLC
            // file, and each table is handed over by its index in the typed data set.
            ReportDataSource rds = new ReportDataSource("DataSet1", Cols.Tables[3]);
            ReportDataSource rds1 = new ReportDataSource("DataSet2", GetReport.Tables[2]);

            // Clearing before adding keeps sources from an earlier print in this form from piling
            // up under the same names.
            reportViewer1.LocalReport.DataSources.Clear();
            reportViewer1.LocalReport.DataSources.Clear();
            reportViewer1.LocalReport.DataSources.Add(rds);
            reportViewer1.LocalReport.DataSources.Add(rds1);

            // Export replaces streams with the new pages, and pageIndex is reset so that Print
            // starts from the first page.
            Export(reportViewer1.LocalReport);
            pageIndex = 0;
            Print();
        }

        /// <summary>
        /// Builds a one-row CompanyDetails table by chaining three lookups: the Company row with ID
        /// 28, its RegisteredAddress in Address, and that address's ContactID in Contact. If any
        /// lookup finds nothing, the data set is returned with no row in that table.
        /// </summary>
        private RegisterReceiptDataSet GetComData()
        {
            using (RegisterReceiptDataSet dsRegReceipt = new RegisterReceiptDataSet())
            {
                DataTable dtTable = dsRegReceipt.Tables["CompanyDetails"];
                string qry = "SELECT * FROM Company WHERE ID LIKE '" + 28 + "'";
                DataTable dtcompanyinfo = SQLCEHelper.GetDTRecord(qry);
                // Only the first row of each lookup result is used.
                if (dtcompanyinfo.Rows.Count > 0)
                {
                    string addressdetails = "SELECT * FROM Address WHERE ID LIKE '" + dtcompanyinfo.Rows[0]["RegisteredAddress"].ToString() + "'";
                    DataTable dtaddress = SQLCEHelper.GetDTRecord(addressdetails);
                    if (dtaddress.Rows.Count > 0)
                    {
                        string contactdetails = "SELECT * FROM Contact WHERE ID LIKE '" + dtaddress.Rows[0]["ContactID"].ToString() + "'";
                        DataTable dtcontact = SQLCEHelper.GetDTRecord(contactdetails);
                        if (dtcontact.Rows.Count > 0)
                        {
                            // EnableExternalImages, set in PrintReserveReceipt, lets the report
                            // load the image from this file path, which is the application folder
                            // followed directly by the stored Image value.
                            string Image = Application.StartupPath + dtcompanyinfo.Rows[0]["Image"].ToString();
                            // Values are added by position, so their order must match the column
                            // order of CompanyDetails.
                            dtTable.Rows.Add(Image,
                                                            dtcompanyinfo.Rows[0]["CompanyName"].ToString(),
                                                            dtaddress.Rows[0]["Address1"].ToString(),
                                                            dtaddress.Rows[0]["Address2"].ToString(),
                                                            dtaddress.Rows[0]["City"].ToString(),
                                                            dtaddress.Rows[0]["State"].ToString(),
                                                            dtcontact.Rows[0]["MobileNo1"].ToString(),
                                                            dtaddress.Rows[0]["Country"].ToString(),
                                                            dtaddress.Rows[0]["ZipCode"].ToString(),
                                                            dtcompanyinfo.Rows[0]["TINNo"].ToString());
                        }
                    }
                }
                return dsRegReceipt;
            }
        }

        /// <summary>
        /// Get Reserve Amount Details For Print
        /// </summary>
        private RegisterReceiptDataSet GetSODDetails()
        {
            // Reads back the highest-ID ReserveCount row for today and turns it into one
            // DTREGISTER row of count and amount pairs for the receipt.
            using (RegisterReceiptDataSet dsRegReceipt = new RegisterReceiptDataSet())
            {
                DataTable dtGetReceipt = dsRegReceipt.Tables["DTREGISTER"];
                // The date is formatted the same way InsertReserveAmtData writes it, and LIKE
                // without wildcards matches that text exactly. Ordering by ID descending puts the
                // day's highest ID in Rows[0].
                string qry = "SELECT * FROM ReserveCount WHERE Date LIKE '" + DateTime.Now.ToString("MM/dd/yyyy") + "' Order BY ID DESC";
                DataTable dtBarcode = SQLCEHelper.GetDTRecord(qry);
                // With no row for today, the returned data set has no DTREGISTER row.
                if (dtBarcode.Rows.Count > 0)
                {
                    string Hundred = dtBarcode.Rows[0]["Hundred"].ToString();
                    // Each amount is the count times the face value, formatted with two decimals.
                    // Example: Hundred "3" gives "300.00", and Twenty "2" gives "40.00".
                    string HundredEqlAmount = (Convert.ToDecimal(dtBarcode.Rows[0]["Hundred"].ToString()) * Convert.ToDecimal(100)).ToString("0.00");

                    string Fifty = dtBarcode.Rows[0]["Fifty"].ToString();
                    string FiftyEqlAmount = (Convert.ToDecimal(dtBarcode.Rows[0]["Fifty"].ToString()) * Convert.ToDecimal(50)).ToString("0.00");

                    string Twenty = dtBarcode.Rows[0]["Twenty"].ToString();
                    string TwentyEqlAmount = (Convert.ToDecimal(dtBarcode.Rows[0]["Twenty"].ToString()) * Convert.ToDecimal(20)).ToString("0.00");

                    string Ten = dtBarcode.Rows[0]["Ten"].ToString();
                    string TenEqlAmount = (Convert.ToDecimal(dtBarcode.Rows[0]["Ten"].ToString()) * Convert.ToDecimal(10)).ToString("0.00");

                    string Five = dtBarcode.Rows[0]["Five"].ToString();
                    string FiveEqlAmount = (Convert.ToDecimal(dtBarcode.Rows[0]["Five"].ToString()) * Convert.ToDecimal(5)).ToString("0.00");

                    string One = dtBarcode.Rows[0]["One"].ToString();
                    string OneEqlAmount = (Convert.ToDecimal(dtBarcode.Rows[0]["One"].ToString()) * Convert.ToDecimal(1)).ToString("0.00");

                    string Half = dtBarcode.Rows[0]["Half"].ToString();
                    // Half is read like the other columns, but InsertReserveAmtData always stores
                    // 0 for it, so HalfEqlAmount is "0.00" for rows written by this form.
                    string HalfEqlAmount = (Convert.ToDecimal(dtBarcode.Rows[0]["Half"].ToString()) * Convert.ToDecimal(0.5)).ToString("0.00");

                    string Quater = dtBarcode.Rows[0]["Quater"].ToString();
                    // Coins follow the same rule. Example: Quater "5" gives "1.25", and Penny "7"
                    // gives "0.07".
                    string QuaterEqlAmount = (Convert.ToDecimal(dtBarcode.Rows[0]["Quater"].ToString()) * Convert.ToDecimal(.25)).ToString("0.00");

                    string Dime = dtBarcode.Rows[0]["Dime"].ToString();
                    string DimeEqlAmount = (Convert.ToDecimal(dtBarcode.Rows[0]["Dime"].ToString()) * Convert.ToDecimal(.10)).ToString("0.00");

                    string Nickel = dtBarcode.Rows[0]["Nickel"].ToString();
                    string NickelEqlAmount = (Convert.ToDecimal(dtBarcode.Rows[0]["Nickel"].ToString()) * Convert.ToDecimal(.05)).ToString("0.00");

                    string Penny = dtBarcode.Rows[0]["Penny"].ToString();
                    string PennyEqlAmount = (Convert.ToDecimal(dtBarcode.Rows[0]["Penny"].ToString()) * Convert.ToDecimal(.01)).ToString("0.00");

                    // The stored Total is the text of txtEndOfDay at insert time. It is passed on
                    // unformatted and fills two columns of the row.
                    string TotalAmount = dtBarcode.Rows[0]["Total"].ToString();
                    string TotalAmt = dtBarcode.Rows[0]["Total"].ToString();

                   // The cashier name is looked up from the EmpID stored on the row, which
                   // InsertReserveAmtData took from SessionVariables.EmpID.
                   string Cashier = AlnorexGlobleMth.GetCashierName(Convert.ToInt32(dtBarcode.Rows[0]["EmpID"].ToString()));


                    // The first column is the print date, not the stored Date, and the second is a
                    // fixed label. Every other value is positional and must follow the DTREGISTER
                    // column order.
                    dtGetReceipt.Rows.Add(DateTime.Now.ToString("MM/dd/yyyy"),
                                                        "ReserveCount",
                                                        Cashier,
                                                        Hundred,
                                                        HundredEqlAmount,
                                                        Fifty,
                                                        FiftyEqlAmount,
                                                        Twenty,
                                                        TwentyEqlAmount,
                                                        Ten,
                                                        TenEqlAmount,
                                                        Five,
                                                        FiveEqlAmount,
                                                        One,
                                                        OneEqlAmount,
                                                        Half,
                                                        HalfEqlAmount,
                                                        Quater,
                                                        QuaterEqlAmount,
                                                        Dime,
                                                        DimeEqlAmount,
                                                        Nickel,
                                                        NickelEqlAmount,
                                                        Penny,
                                                        PennyEqlAmount,
                                                        TotalAmount,
                                                        TotalAmt);
                }
                return dsRegReceipt;
            }

        }

        /// <summary>
        /// Final Set Of Printing
        /// </summary>
        /// <param name="report"></param>
        private void Export(LocalReport report)
        {
            // Describes one EMF page 3.5 inches wide and 11 inches tall with no margins, which
            // sets the page size the report is laid out on.
            string deviceInfo = "<DeviceInfo>" +
              "  <OutputFormat>EMF</OutputFormat>" +
              "  <PageWidth>3.5in</PageWidth>" +
              "  <PageHeight>11in</PageHeight>" +
              "  <MarginTop>0in</MarginTop>" +
              "  <MarginLeft>0in</MarginLeft>" +
              "  <MarginRight>0in</MarginRight>" +
              "  <MarginBottom>0in</MarginBottom>" +
              "</DeviceInfo>";
            // A fresh list is created for each export; each rendered page calls CreateStream,
            // which adds its stream here.
            streams = new List<Stream>();
            Warning[] warnings;
            // Rendering to the Image format writes one EMF per page through the CreateStream
            // callback.
            report.Render("Image", deviceInfo, CreateStream, out warnings);

            // Rendering leaves each stream positioned at its end. Rewinding lets PrintPage's
            // Metafile read each page from the start.
            foreach (Stream stream in streams)
            {
                stream.Position = 0;
            }
        }

        /// <summary>
        /// Final Set Of Printing
        /// </summary>
        /// <param name="name"></param>
        /// <param name="fileNameExtension"></param>
        /// <param name="encoding"></param>
        /// <param name="mimeType"></param>
        /// <param name="willSeek"></param>
        /// <returns></returns>
        private Stream CreateStream(string name, string fileNameExtension, Encoding encoding,
       string mimeType, bool willSeek)
        {
            // Each page becomes a new file in a Files folder under the current directory, named by
            // the page name plus a 32-hex-digit GUID, so repeated prints never overwrite earlier
            // files. The Files folder must already exist for FileMode.Create to succeed.
            Stream stream = new FileStream("Files\\" + name + Guid.NewGuid().ToString("N") + "." +
                fileNameExtension, FileMode.Create);
            // The stream stays open after rendering; Print closes it once printing is done.
            streams.Add(stream);
            return stream;
        }

        /// <summary>
        /// Final Set Of Printing
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="ev"></param>
        private void PrintPage(object sender, PrintPageEventArgs ev)
        {
            // Draws the page at pageIndex scaled to the full page bounds, then disposes the
            // Metafile; the underlying stream stays in the list.
            using (Metafile pageImage = new Metafile(streams[pageIndex]))
                ev.Graphics.DrawImage(pageImage, ev.PageBounds);

            // HasMorePages stays true while unprinted streams remain. Example: with two pages, the
            // first call prints index 0 and leaves pageIndex at 1 with more to come; the second
            // prints index 1 and stops at 2.
            pageIndex++;
            ev.HasMorePages = (pageIndex < streams.Count);
        }

        /// <summary>
        /// Final Set Of Printing
        /// </summary>
        private void Print()
        {
            // Nothing is printed when rendering produced no pages or Export has not run.
            if (streams == null || streams.Count == 0)
                return;
            // A PrintDocument with default settings prints to the default printer, and Print()
            // raises PrintPage once per page until HasMorePages is false.
            PrintDocument printDoc = new PrintDocument();
            printDoc.PrintPage += new PrintPageEventHandler(PrintPage);
            printDoc.Print();
            // The streams are closed only after Print returns, once every page has been drawn from
            // them.
            foreach (Stream s in streams)
                s.Close();

        }


        #endregion

        /// <summary>
        /// OK Button Event
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnOK_Click(object sender, EventArgs e)
        {
            try
            {
                // Asks for confirmation first. Yes saves and, on success, closes the form; No
                // wipes every count through ClearCounter and keeps the form open.
                DialogResult dr = MessageBox.Show("Do You Want To Continue ? ", "Are You Sure", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk);
                if (dr.Equals(DialogResult.Yes))
                {
                    // The form only closes when the insert reports a positive result. On 0 it
                    // stays open with the counts as they were.
                    if (InsertReserveAmtData() > 0)
                    {
                        DialogResult dr1 = MessageBox.Show("Want To Print Register Receipt Continue ? ", "Thank You...", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk);
                        if (dr1.Equals(DialogResult.Yes))
                        {
                            // Printing runs before the amount is stored and subscribers are
                            // notified. An exception during printing skips both and shows its
                            // message, and the form stays open.
                            PrintReserveReceipt();

                            // A text of only a line break counts as 0; otherwise the text is
                            // trimmed and parsed, so the designer's line break followed by 0 also
                            // yields 0. Example: "57.35" becomes 57.35 in
                            // SessionVariables.ReserveAmtValue.
                            decimal reserveAmt = txtEndOfDay.Text != "\r\n" && txtEndOfDay.Text != null ? Convert.ToDecimal(txtEndOfDay.Text.Trim()) : Convert.ToDecimal(0);
                            SessionVariables.ReserveAmtValue = reserveAmt;
                            UpdateEventArgs args = new UpdateEventArgs();
                            // Subscribers are notified after the shared amount is set, so they can
                            // read it straight away.
                            updateHandler(this, args);
                            Close();
                        }
                        else
                        {
                            // Same steps as the print branch, without printing.
                            decimal reserveAmt = txtEndOfDay.Text != "\r\n" && txtEndOfDay.Text != null ? Convert.ToDecimal(txtEndOfDay.Text.Trim()) : Convert.ToDecimal(0);
                            SessionVariables.ReserveAmtValue = reserveAmt;
                            UpdateEventArgs args = new UpdateEventArgs();
                            updateHandler(this, args);
                            Close();
                        }
                    }
                }
                else
                {
                    // Declining resets the displayed counts and total but not the toggle states.
                    ClearCounter();
                }

            }
            catch (Exception ex)
            {
                // Failures from printing or parsing are shown in a plain message box.
                MessageBox.Show(ex.Message);
            }
        }



        /// <summary>
        /// Writes one ReserveCount row with today's date and time, the employee ID, the counts, a
        /// Half column fixed at 0, and the total as shown in txtEndOfDay. It returns
        /// SQLCEHelper.InsertRecord's result, which btnOK_Click treats as success when above 0, or
        /// 0 after showing an error.
        /// </summary>
        private int InsertReserveAmtData()
        {
            int i = 0;
            try
            {
                // An empty EmpID becomes 0; any other text must parse as an integer.
                int EmpId = (SessionVariables.EmpID.ToString() == "" ? 0 : Convert.ToInt32(SessionVariables.EmpID.ToString()));
                // Each count box becomes a decimal, with an empty box read as 0. Whole counts such
                // as 3 appear as 3 in the query text.
                decimal Hundred = (TBCount_100.Text == "" ? 0 : Convert.ToDecimal(TBCount_100.Text));
                decimal Fifty = (TBCount_50.Text == "" ? 0 : Convert.ToDecimal(TBCount_50.Text));
                decimal Twenty = (TBCount_20.Text == "" ? 0 : Convert.ToDecimal(TBCount_20.Text));
                decimal Ten = (TBCount_10.Text == "" ? 0 : Convert.ToDecimal(TBCount_10.Text));
                decimal Five = (TBCount_5.Text == "" ? 0 : Convert.ToDecimal(TBCount_5.Text));
                decimal One = (TBCount_1.Text == "" ? 0 : Convert.ToDecimal(TBCount_1.Text));
                // The form has no half-dollar counter, so Half is always stored as 0.
                decimal Half = Convert.ToDecimal(0);
                decimal Quater = (TBCount_Quarter.Text == "" ? 0 : Convert.ToDecimal(TBCount_Quarter.Text));
                decimal Dime = (TBCount_Dime.Text == "" ? 0 : Convert.ToDecimal(TBCount_Dime.Text));
                decimal Nickle = (TBCount_Nickle.Text == "" ? 0 : Convert.ToDecimal(TBCount_Nickle.Text));
                decimal Penny = (TBCount_Penny.Text == "" ? 0 : Convert.ToDecimal(TBCount_Penny.Text));

                // All values are embedded as quoted text. Only the total has its single quotes
                // doubled, and the date uses the same MM/dd/yyyy text that GetSODDetails searches
                // for.
                string qry = "INSERT INTO ReserveCount (Date,Time,EmpID,Hundred,Fifty,Twenty,Ten,Five,One,Half,Quater,Dime,Nickel,Penny,Total) " +
                                          "VALUES ('" + DateTime.Now.ToString("MM/dd/yyyy") + "','" + DateTime.Now.ToString("HH:mm:ss") + "','" + EmpId + "','" + Hundred + "','" + Fifty + "','" + Twenty + "','" + Ten + "','" + Five + "','" + One + "','" + Half + "','" + Quater + "','" + Dime + "','" + Nickle + "','" + Penny + "','" + txtEndOfDay.Text.Replace("'", "''") + "')";
                // The result is passed straight back to btnOK_Click.
                i = SQLCEHelper.InsertRecord(qry);
                return i;
            }
            catch (Exception ex)
            {
                // Errors are shown here and reported as 0, so btnOK_Click keeps the form open.
                MessageBox.Show(ex.Message);
                return i = 0;
            }
        }
    }
}
