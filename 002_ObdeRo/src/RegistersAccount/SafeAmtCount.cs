/*
 * Counts the cash in a safe by denomination, from $100 bills down to pennies, and keeps a running
 * total in the read-only total box. It saves the counts as one SafeCount row and can print a
 * receipt of that row. Each denomination row has a count box, plus and minus buttons and a toggle
 * button. Plus and minus change the count and the total one piece at a time, while the toggle
 * switches a row between button counting and typing a count, moving that row's value out of or
 * back into the total. The total box text is the shared state: every handler parses it, changes it
 * and writes it back, so counts and total agree only while every change goes through these
 * handlers. On OK the row is inserted first; an optional receipt then reads that row back from the
 * database, is rendered to EMF page files and printed, and finally the total goes into a session
 * variable and the update event fires before the form closes.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Data.SqlClient;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Microsoft.Reporting.WinForms;
using System.Data.SqlServerCe;

using ObdeRo.App_Code;


namespace ObdeRo.RegistersAccount
{
    public partial class SafeAmtCount : Form
    {
        ObdeRoFrontPage ObjObdeRoFront = new ObdeRoFrontPage();
        /// <summary>
        /// Raised with an UpdateEventArgs whose Data is left unset, from the close picture and
        /// after a confirmed save. A subscriber can then read SessionVariables.SafeAmtValue, which
        /// this form sets to 0 on load and changes only on the OK path.
        /// </summary>
        public event updatedelegate UpdateEventHandler;
        /// <summary>
        /// Scratch copy of the total, reloaded from the total box at the start of every plus and
        /// minus click and written back as text. The box, not this field, holds the value between
        /// clicks, and Counter_Enable never touches this field.
        /// </summary>
        public decimal TotalCashInHand = 0;
        /// <summary>
        /// Scratch count for the row being clicked, read from that row's box, changed by one and
        /// written back. After a click it holds the new count of whichever row was clicked last.
        /// </summary>
        public int CurrCounter = 0;
        /// <summary>
        /// Payload type for the update event; no code in this form sets Data, so subscribers
        /// receive it as null.
        /// </summary>
        public class UpdateEventArgs : EventArgs
        {
            string data;
            public string Data
            {
                get { return data; }
                set { data = value; }
            }
        }
        public delegate void updatedelegate(object sender, UpdateEventArgs Args);
        public SafeAmtCount()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The form passed in is neither stored nor used; this overload and the three below build
        /// the same controls as the parameterless constructor.
        /// </summary>
        public SafeAmtCount(StartOfDay PI)
        {
            InitializeComponent();            
        }

        public SafeAmtCount(CashInHand PI)
        {
            InitializeComponent();            
        }

        public SafeAmtCount(ShiftCloseCashInHand PI)
        {
            InitializeComponent();            
        }

        public SafeAmtCount(EndOfDay PI)
        {
            InitializeComponent();            
        }

        /// <summary>
        /// Runs when the form loads and clears the shared safe amount. A caller reading it after
        /// the form closes therefore sees 0 unless OK completes a save.
        /// </summary>
        private void SafeAmtCount_Load(object sender, EventArgs e)
        {            
            App_Code.SessionVariables.SafeAmtValue = 0;            
            // No report path or data source is set at this point; PrintSafeReceipt assigns both
            // before anything is rendered.
            this.reportViewer1.RefreshReport();
            this.reportViewer1.RefreshReport();            
        }  

        /// <summary>
        /// Close picture: notifies subscribers and closes without saving anything, leaving
        /// SessionVariables.SafeAmtValue at the 0 set on load.
        /// </summary>
        private void pictureBox1_Click(object sender, EventArgs e)
        {
            UpdateEventArgs uarg = new UpdateEventArgs();
            // The event is raised before Close, so the subscriber runs while this form is still
            // open.
            UpdateEventHandler(this, uarg);            
            this.Close();
        }       

        /// <summary>
        /// Resets the total and every count box to 0. Only the texts change: rows switched into
        /// typing mode keep editable boxes and disabled plus and minus buttons.
        /// </summary>
        private void ClearCounter()
        {
            try
            {
                // Written as a plain 0, without the leading line break the designer gives the
                // initial text; the handlers parse both forms as 0.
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
        /// Handles every plus button. The sender's Name selects the row, that row's count goes up
        /// by one and its face value is added to the total. Example: total 12.50 and Quarter count
        /// 2; pressing the Quarter plus sets the count to 3 and the total to 12.75.
        /// </summary>
        private void Counter_Increament(object sender, EventArgs e)
        {
            try
            {
                // Only the exact text of a lone line break is treated as 0. Any other text,
                // including the designer's line break followed by 0, goes to Convert.ToDecimal,
                // which accepts leading white space; non-numeric text throws into the catch below.
                TotalCashInHand = (txtEndOfDay.Text == "\r\n" ? 0 : Convert.ToDecimal(txtEndOfDay.Text));
                // The cast holds because only Button controls are wired to this handler.
                Button obj = (Button)sender;
                // Matches on the Name string set in the designer. If a button is renamed without
                // updating its case here, its clicks change nothing.
                switch (obj.Name)
                {
                    
                    case "BtnIncrease_100":
                        // An empty count box counts as 0.
                        CurrCounter = (TBCount_100.Text == "" ? 0 : (Convert.ToInt32(TBCount_100.Text)));
                        TotalCashInHand += 100;
                        CurrCounter++;
                        TBCount_100.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_50":
                        CurrCounter = (TBCount_50.Text == "" ? 0 : (Convert.ToInt32(TBCount_50.Text)));
                        TotalCashInHand += 50;
                        CurrCounter++;
                        TBCount_50.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_20":
                        CurrCounter = (TBCount_20.Text == "" ? 0 : (Convert.ToInt32(TBCount_20.Text)));
                        TotalCashInHand += 20;
                        CurrCounter++;
                        TBCount_20.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_10":
                        CurrCounter = (TBCount_10.Text == "" ? 0 : (Convert.ToInt32(TBCount_10.Text)));
                        TotalCashInHand += 10;
                        CurrCounter++;
                        TBCount_10.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_5":
                        CurrCounter = (TBCount_5.Text == "" ? 0 : (Convert.ToInt32(TBCount_5.Text)));
                        TotalCashInHand += 5;
                        CurrCounter++;
                        TBCount_5.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_1":
                        CurrCounter = (TBCount_1.Text == "" ? 0 : (Convert.ToInt32(TBCount_1.Text)));
                        TotalCashInHand += 1;
                        CurrCounter++;
                        TBCount_1.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_Quarter":
                        CurrCounter = (TBCount_Quarter.Text == "" ? 0 : (Convert.ToInt32(TBCount_Quarter.Text)));
                        // Coin values are decimal literals, so sums stay exact to the cent; for
                        // example, four quarters added to 0 give exactly 1.00.
                        TotalCashInHand += 0.25m;
                        CurrCounter++;
                        TBCount_Quarter.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_Dime":
                        CurrCounter = (TBCount_Dime.Text == "" ? 0 : (Convert.ToInt32(TBCount_Dime.Text)));
                        TotalCashInHand += 0.10m;
                        CurrCounter++;
                        TBCount_Dime.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnIncrease_Nickle":
                        CurrCounter = (TBCount_Nickle.Text == "" ? 0 : (Convert.ToInt32(TBCount_Nickle.Text)));
                        TotalCashInHand += 0.05m;
                        CurrCounter++;
                        TBCount_Nickle.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    // Pennies add 0.01m each; 37 presses from a total of 0 give exactly 0.37.
                    case "BtnIncrease_Penny":
                        CurrCounter = (TBCount_Penny.Text == "" ? 0 : (Convert.ToInt32(TBCount_Penny.Text)));
                        TotalCashInHand += 0.01m;
                        CurrCounter++;
                        TBCount_Penny.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                }
            }

            catch (Exception obj)
            {
                // Both conversions run before either box is written, so on a parse failure the
                // boxes are left as they were and the message is shown in the program's alert box.
                AlnorexGlobleMth.ShowAlertBox("Error", obj.Message);
            }
        }

        /// <summary>
        /// Handles every minus button. One piece of the row's denomination is removed from both the
        /// count and the total, and the count never goes below 0. Example: $20 count 3 and total
        /// 75.00; one press gives count 2 and total 55.00. A press at count 0 leaves both
        /// unchanged.
        /// </summary>
        private void Counter_Decreament(object sender, EventArgs e)
        {
            try
            {
                TotalCashInHand = (txtEndOfDay.Text == "\r\n" ? 0 : Convert.ToDecimal(txtEndOfDay.Text));
                Button obj = (Button)sender;
                switch (obj.Name)
                {
                    case "BtnDecrease_100":
                        CurrCounter = (TBCount_100.Text == "" ? 0 : (Convert.ToInt32(TBCount_100.Text)));
                        // The subtraction needs both the total and the count above 0, while the
                        // decrement below needs only the count. With a positive count and a total
                        // of 0, the count falls and the total stays at 0.
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 100;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        // Both boxes are rewritten even when nothing changed, so an empty count
                        // box comes back as 0.
                        TBCount_100.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_50":
                        CurrCounter = (TBCount_50.Text == "" ? 0 : (Convert.ToInt32(TBCount_50.Text)));
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 50;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_50.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_20":
                        CurrCounter = (TBCount_20.Text == "" ? 0 : (Convert.ToInt32(TBCount_20.Text)));
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 20;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_20.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_10":
                        CurrCounter = (TBCount_10.Text == "" ? 0 : (Convert.ToInt32(TBCount_10.Text)));
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 10;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_10.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_5":
                        CurrCounter = (TBCount_5.Text == "" ? 0 : (Convert.ToInt32(TBCount_5.Text)));
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 5;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_5.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_1":
                        CurrCounter = (TBCount_1.Text == "" ? 0 : (Convert.ToInt32(TBCount_1.Text)));
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 1;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_1.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Quarter":
                        CurrCounter = (TBCount_Quarter.Text == "" ? 0 : (Convert.ToInt32(TBCount_Quarter.Text)));
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 0.25m;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_Quarter.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Dime":
                        CurrCounter = (TBCount_Dime.Text == "" ? 0 : (Convert.ToInt32(TBCount_Dime.Text)));
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 0.1m;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_Dime.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Nickle":
                        CurrCounter = (TBCount_Nickle.Text == "" ? 0 : (Convert.ToInt32(TBCount_Nickle.Text)));
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 0.05m;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_Nickle.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                    case "BtnDecrease_Penny":
                        CurrCounter = (TBCount_Penny.Text == "" ? 0 : (Convert.ToInt32(TBCount_Penny.Text)));
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 0.01m;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_Penny.Text = CurrCounter.ToString();
                        txtEndOfDay.Text = TotalCashInHand.ToString();
                        break;
                }
            }

            catch (Exception obj)
            {
                // Same handling as in the plus handler: the message is shown and no box is written
                // after the failing conversion.
                AlnorexGlobleMth.ShowAlertBox("Error", obj.Message);
            }
        }

        /// <summary>
        /// Handles every toggle button and uses the count box's Enabled flag as the row's mode: a
        /// disabled box means plus and minus counting, an enabled box means the count is typed.
        /// Leaving button mode subtracts the row's value and zeroes the count; leaving typing mode
        /// adds the typed count times the face value. Example for $20: count 3 and total 60; the
        /// first press gives total 0, count 0 and an editable box; typing 5 and pressing again
        /// gives total 100 and a locked box.
        /// </summary>
        private void Counter_Enable(object sender, EventArgs e)
        {
            try
            {
                // The cast holds because only the btn_ toggle buttons are wired here.
                Button obj = (Button)sender;
               switch (obj.Name)
                {

                   case "btn_100":
                       // The designer starts every count box disabled, so the first press on any
                       // row takes the else branch.
                       if (TBCount_100.Enabled == true)
                       {
                           BtnIncrease_100.Enabled = true;
                           BtnDecrease_100.Enabled = true;
                           BtnIncrease_100.BackColor = System.Drawing.Color.DeepSkyBlue;
                           BtnDecrease_100.BackColor = System.Drawing.Color.LightCoral;

                           // The typed count is parsed as an integer, and empty or non-numeric
                           // text throws. By then the plus and minus buttons above are already
                           // enabled while the box is still editable.
                           int counter = Convert.ToInt32(TBCount_100.Text);
                           decimal TotalAmount = Convert.ToDecimal(txtEndOfDay.Text);
                           // Adds the face value once per counted piece, which equals count times
                           // face value; a count of 0 or less adds nothing.
                           for (int i = 0; i < counter; i++)
                           {
                               TotalAmount += Convert.ToDecimal(100);
                           }
                           txtEndOfDay.Text = TotalAmount.ToString();
                           // Locking the box returns the row to button mode, so the next press on
                           // this toggle takes the else branch.
                           TBCount_100.Enabled = false;
                       }
                       else
                       {
                           // Plus and minus are disabled and drawn in lighter colors while the
                           // count is typed. The box and a second toggle press are then the only
                           // way to change this row.
                           BtnIncrease_100.Enabled = false;
                           BtnDecrease_100.Enabled = false;
                           BtnIncrease_100.BackColor = System.Drawing.Color.LightSkyBlue;
                           BtnDecrease_100.BackColor = System.Drawing.Color.LightPink;
                           // Removes count times face value from the current total before the
                           // count is cleared; three hundreds take 300 off.
                           int counter = Convert.ToInt32(TBCount_100.Text);
                           decimal TotalAmount = Convert.ToDecimal(txtEndOfDay.Text);
                           for (int i = 0; i < counter; i++)
                           {
                               TotalAmount -= Convert.ToDecimal(100);
                           }
                           txtEndOfDay.Text = TotalAmount.ToString();
                           // Zeroing the count matches the value just removed, so the add in the
                           // other branch counts only what is typed afterwards.
                           TBCount_100.Text = "0";
                           TBCount_100.Enabled = true;
                       }

                       break;
                   // This case and each one below repeat the $100 logic with their own row's
                   // controls and face value.
                   case "btn_50":
                       if (TBCount_50.Enabled == true)
                       {
                           BtnIncrease_50.Enabled = true;
                           BtnDecrease_50.Enabled = true;
                           BtnIncrease_50.BackColor = System.Drawing.Color.DeepSkyBlue;
                           BtnDecrease_50.BackColor = System.Drawing.Color.LightCoral;

                           int counter = Convert.ToInt32(TBCount_50.Text);
                           decimal TotalAmount = Convert.ToDecimal(txtEndOfDay.Text);
                           for (int i = 0; i < counter; i++)
                           {
                               TotalAmount += Convert.ToDecimal(50);
                           }
                           txtEndOfDay.Text = TotalAmount.ToString();
                           TBCount_50.Enabled = false;
                       }
                       else
                       {
                           BtnIncrease_50.Enabled = false;
                           BtnDecrease_50.Enabled = false;
                           BtnIncrease_50.BackColor = System.Drawing.Color.LightSkyBlue;
                           BtnDecrease_50.BackColor = System.Drawing.Color.LightPink;
                           int counter = Convert.ToInt32(TBCount_50.Text);
                           decimal TotalAmount = Convert.ToDecimal(txtEndOfDay.Text);
                           for (int i = 0; i < counter; i++)
                           {
                               TotalAmount -= Convert.ToDecimal(50);
                           }
                           txtEndOfDay.Text = TotalAmount.ToString();
                           TBCount_50.Text = "0";
                           TBCount_50.Enabled = true;
                       }
                       break;
                   case "btn_20":
                       if (TBCount_20.Enabled == true)
                       {
                           BtnIncrease_20.Enabled = true;
                           BtnDecrease_20.Enabled = true;
                           BtnIncrease_20.BackColor = System.Drawing.Color.DeepSkyBlue;
                           BtnDecrease_20.BackColor = System.Drawing.Color.LightCoral;

                           int counter = Convert.ToInt32(TBCount_20.Text);
                           decimal TotalAmount = Convert.ToDecimal(txtEndOfDay.Text);
                           for (int i = 0; i < counter; i++)
                           {
                               TotalAmount += Convert.ToDecimal(20);
                           }
                           txtEndOfDay.Text = TotalAmount.ToString();
                           TBCount_20.Enabled = false;
                       }
                       else
                       {
                           BtnIncrease_20.Enabled = false;
                           BtnDecrease_20.Enabled = false;
                           BtnIncrease_20.BackColor = System.Drawing.Color.LightSkyBlue;
                           BtnDecrease_20.BackColor = System.Drawing.Color.LightPink;
                           int counter = Convert.ToInt32(TBCount_20.Text);
                           decimal TotalAmount = Convert.ToDecimal(txtEndOfDay.Text);
                           for (int i = 0; i < counter; i++)
                           {
                               TotalAmount -= Convert.ToDecimal(20);
                           }
                           txtEndOfDay.Text = TotalAmount.ToString();
                           TBCount_20.Text = "0";
                           TBCount_20.Enabled = true;
                       }
                       break;
                   case "btn_10":
                       if (TBCount_10.Enabled == true)
                       {
                           BtnIncrease_10.Enabled = true;
                           BtnDecrease_10.Enabled = true;
                           BtnIncrease_10.BackColor = System.Drawing.Color.DeepSkyBlue;
                           BtnDecrease_10.BackColor = System.Drawing.Color.LightCoral;

                           int counter = Convert.ToInt32(TBCount_10.Text);
                           decimal TotalAmount = Convert.ToDecimal(txtEndOfDay.Text);
                           for (int i = 0; i < counter; i++)
                           {
                               TotalAmount += Convert.ToDecimal(10);
                           }
                           txtEndOfDay.Text = TotalAmount.ToString();
                           TBCount_10.Enabled = false;
                       }
                       else
                       {
                           BtnIncrease_10.Enabled = false;
                           BtnDecrease_10.Enabled = false;
                           BtnIncrease_10.BackColor = System.Drawing.Color.LightSkyBlue;
                           BtnDecrease_10.BackColor = System.Drawing.Color.LightPink;
                           int counter = Convert.ToInt32(TBCount_10.Text);
                           decimal TotalAmount = Convert.ToDecimal(txtEndOfDay.Text);
                           for (int i = 0; i < counter; i++)
                           {
                               TotalAmount -= Convert.ToDecimal(10);
                           }
                           txtEndOfDay.Text = TotalAmount.ToString();
                           TBCount_10.Text = "0";
                           TBCount_10.Enabled = true;
                       }
                       break;
                   case "btn_5":
                       if (TBCount_5.Enabled == true)
                       {
                           BtnIncrease_5.Enabled = true;
                           BtnDecrease_5.Enabled = true;
                           BtnIncrease_5.BackColor = System.Drawing.Color.DeepSkyBlue;
                           BtnDecrease_5.BackColor = System.Drawing.Color.LightCoral;
                           int counter = Convert.ToInt32(TBCount_5.Text);
                           decimal TotalAmount = Convert.ToDecimal(txtEndOfDay.Text);
                           for (int i = 0; i < counter; i++)
                           {
                               TotalAmount += Convert.ToDecimal(5);
                           }
                           txtEndOfDay.Text = TotalAmount.ToString();
                           TBCount_5.Enabled = false;
                       }
                       else
                       {
                           BtnIncrease_5.Enabled = false;
                           BtnDecrease_5.Enabled = false;
                           BtnIncrease_5.BackColor = System.Drawing.Color.LightSkyBlue;
                           BtnDecrease_5.BackColor = System.Drawing.Color.LightPink;
                           int counter = Convert.ToInt32(TBCount_5.Text);
                           decimal TotalAmount = Convert.ToDecimal(txtEndOfDay.Text);
                           for (int i = 0; i < counter; i++)
                           {
                               TotalAmount -= Convert.ToDecimal(5);
                           }
                           txtEndOfDay.Text = TotalAmount.ToString();
                           TBCount_5.Text = "0";
                           TBCount_5.Enabled = true;
                       }
                       break;
                   case "btn_1":
                       if (TBCount_1.Enabled == true)
                       {
                           BtnIncrease_1.Enabled = true;
                           BtnDecrease_1.Enabled = true;
                           BtnIncrease_1.BackColor = System.Drawing.Color.DeepSkyBlue;
                           BtnDecrease_1.BackColor = System.Drawing.Color.LightCoral; 

                           int counter = Convert.ToInt32(TBCount_1.Text);
                           decimal TotalAmount = Convert.ToDecimal(txtEndOfDay.Text);
                           for (int i = 0; i < counter; i++)
                           {
                               TotalAmount += 1;
                           }
                           txtEndOfDay.Text = TotalAmount.ToString();
                           TBCount_1.Enabled = false;
                       }
                       else
                       {
                           BtnIncrease_1.Enabled = false;
                           BtnDecrease_1.Enabled = false;
                           BtnIncrease_1.BackColor = System.Drawing.Color.LightSkyBlue;
                           BtnDecrease_1.BackColor = System.Drawing.Color.LightPink;
                           int counter = Convert.ToInt32(TBCount_1.Text);
                           decimal TotalAmount = Convert.ToDecimal(txtEndOfDay.Text);
                           for (int i = 0; i < counter; i++)
                           {
                               TotalAmount -= 1;
                           }
                           txtEndOfDay.Text = TotalAmount.ToString();
                           TBCount_1.Text = "0";
                           TBCount_1.Enabled = true;
                       }
                       break;
                   case "btn_Quarter":
                       if (TBCount_Quarter.Enabled == true)
                       {
                           BtnIncrease_Quarter.Enabled = true;
                           BtnDecrease_Quarter.Enabled = true;
                           BtnIncrease_Quarter.BackColor = System.Drawing.Color.DeepSkyBlue;
                           BtnDecrease_Quarter.BackColor = System.Drawing.Color.LightCoral;

                           int counter = Convert.ToInt32(TBCount_Quarter.Text);
                           decimal TotalAmount = Convert.ToDecimal(txtEndOfDay.Text);
                           // Decimal arithmetic here, as in the plus and minus handlers; for
                           // example, 3 quarters on 0 gives 0.75 exactly.
                           decimal Quarter = Convert.ToDecimal(0.25);
                           for (int i = 0; i < counter; i++)
                           {
                               TotalAmount += Quarter;
                           }
                           txtEndOfDay.Text = TotalAmount.ToString();
                           TBCount_Quarter.Enabled = false;
                       }
                       else
                       {
                           BtnIncrease_Quarter.Enabled = false;
                           BtnDecrease_Quarter.Enabled = false;
                           BtnIncrease_Quarter.BackColor = System.Drawing.Color.LightSkyBlue;
                           BtnDecrease_Quarter.BackColor = System.Drawing.Color.LightPink;
                           int counter = Convert.ToInt32(TBCount_Quarter.Text);
                           decimal TotalAmount = Convert.ToDecimal(txtEndOfDay.Text);
                           // Convert.ToDecimal(0.25) gives exactly 0.25, so this removal mirrors
                           // the add in the branch above.
                           decimal Quarter = Convert.ToDecimal(0.25);
                           for (int i = 0; i < counter; i++)
                           {
                               TotalAmount -= Quarter;
                           }
                           txtEndOfDay.Text = TotalAmount.ToString();
                           TBCount_Quarter.Text = "0";
                           TBCount_Quarter.Enabled = true;
                       }
                       break;
                   case "btn_Dime":
                       if (TBCount_Dime.Enabled == true)
                       {
                           BtnIncrease_Dime.Enabled = true;
                           BtnDecrease_Dime.Enabled = true;
                           BtnIncrease_Dime.BackColor = System.Drawing.Color.DeepSkyBlue;
                           BtnDecrease_Dime.BackColor = System.Drawing.Color.LightCoral;


                           int counter = Convert.ToInt32(TBCount_Dime.Text);
                           decimal TotalAmount = Convert.ToDecimal(txtEndOfDay.Text);
                           decimal Dime = Convert.ToDecimal(0.10);
                           for (int i = 0; i < counter; i++)
                           {
                               TotalAmount += Dime;
                           }
                           txtEndOfDay.Text = TotalAmount.ToString();
                           TBCount_Dime.Enabled = false;
                       }
                       else
                       {
                           BtnIncrease_Dime.Enabled = false;
                           BtnDecrease_Dime.Enabled = false;
                           BtnIncrease_Dime.BackColor = System.Drawing.Color.LightSkyBlue;
                           BtnDecrease_Dime.BackColor = System.Drawing.Color.LightPink;
                           int counter = Convert.ToInt32(TBCount_Dime.Text);
                           decimal TotalAmount = Convert.ToDecimal(txtEndOfDay.Text);
                           decimal Dime = Convert.ToDecimal(0.10);
                           for (int i = 0; i < counter; i++)
                           {
                               TotalAmount -= Dime;
                           }
                           txtEndOfDay.Text = TotalAmount.ToString();
                           TBCount_Dime.Text = "0";
                           TBCount_Dime.Enabled = true;
                       }
                       break;
                   case "btn_Nickle":
                       if (TBCount_Nickle.Enabled == true)
                       {
                           BtnIncrease_Nickle.Enabled = true;
                           BtnDecrease_Nickle.Enabled = true;
                           BtnIncrease_Nickle.BackColor = System.Drawing.Color.DeepSkyBlue;
                           BtnDecrease_Nickle.BackColor = System.Drawing.Color.LightCoral;


                           int counter = Convert.ToInt32(TBCount_Nickle.Text);
                           decimal TotalAmount = Convert.ToDecimal(txtEndOfDay.Text);
                           decimal Nickle = Convert.ToDecimal(0.05);
                           for (int i = 0; i < counter; i++)
                           {
                               TotalAmount += Nickle;
                           }
                           txtEndOfDay.Text = TotalAmount.ToString();
                           TBCount_Nickle.Enabled = false;
                       }
                       else
                       {
                           BtnIncrease_Nickle.Enabled = false;
                           BtnDecrease_Nickle.Enabled = false;
                           BtnIncrease_Nickle.BackColor = System.Drawing.Color.LightSkyBlue;
                           BtnDecrease_Nickle.BackColor = System.Drawing.Color.LightPink;
                           int counter = Convert.ToInt32(TBCount_Nickle.Text);
                           decimal TotalAmount = Convert.ToDecimal(txtEndOfDay.Text);
                           decimal Nickle = Convert.ToDecimal(0.05);
                           for (int i = 0; i < counter; i++)
                           {
                               TotalAmount -= Nickle;
                           }
                           txtEndOfDay.Text = TotalAmount.ToString();
                           TBCount_Nickle.Text = "0";
                           TBCount_Nickle.Enabled = true;
                       }
                       break;
                   case "btn_Penny":
                       if (TBCount_Penny.Enabled == true)
                       {
                           BtnIncrease_Penny.Enabled = true;
                           BtnDecrease_Penny.Enabled = true;
                           BtnIncrease_Penny.BackColor = System.Drawing.Color.DeepSkyBlue;
                           BtnDecrease_Penny.BackColor = System.Drawing.Color.LightCoral;

                           int counter = Convert.ToInt32(TBCount_Penny.Text);
                           decimal TotalAmount = Convert.ToDecimal(txtEndOfDay.Text);
                           decimal Penny = Convert.ToDecimal(0.01);
                           for (int i = 0; i < counter; i++)
                           {
                               TotalAmount += Penny;
                           }
                           txtEndOfDay.Text = TotalAmount.ToString();
                           TBCount_Penny.Enabled = false;
                       }
                       else
                       {
                           BtnIncrease_Penny.Enabled = false;
                           BtnDecrease_Penny.Enabled = false;
                           BtnIncrease_Penny.BackColor = System.Drawing.Color.LightSkyBlue;
                           BtnDecrease_Penny.BackColor = System.Drawing.Color.LightPink;
                           int counter = Convert.ToInt32(TBCount_Penny.Text);
                           decimal TotalAmount = Convert.ToDecimal(txtEndOfDay.Text);
                           decimal Penny = Convert.ToDecimal(0.01);
                           for (int i = 0; i < counter; i++)
                           {
                               TotalAmount -= Penny;
                           }
                           txtEndOfDay.Text = TotalAmount.ToString();
                           TBCount_Penny.Text = "0";
                           TBCount_Penny.Enabled = true;
                       }
                       break;
                }
            }

            catch (Exception obj)
            {
                // Same alert box as the plus and minus handlers.
                AlnorexGlobleMth.ShowAlertBox("Error", obj.Message);
            }
        }

        /// <summary>
        /// Builds and prints the receipt for the latest safe count saved today. It binds company
        /// and count data to the local RDLC report, renders every page to EMF files through Export,
        /// then sends them to the printer. It must run after the insert, because the count section
        /// is read back from the database rather than from the form.
        /// </summary>
        private void PrintSafeReceipt()
        {
            this.reportViewer1.ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local;
            this.reportViewer1.LocalReport.ReportPath = "RDLCReports\\RegisterReceipt.rdlc";
            // The company logo reaches the report as a file path built in GetComData, and a local
            // report shows external images only when this is on.
            this.reportViewer1.LocalReport.EnableExternalImages = true;
            RegisterReceiptDataSet objCO = GetComData();
            RegisterReceiptDataSet objDT = GetSafeDetails();
            // The data set names must match those declared in the RDLC file. Tables are taken by
            // index here but filled by name in GetComData and GetSafeDetails, so indexes 3 and 2
            // must be the CompanyDetails and DTREGISTER tables for the filled rows to reach the
            // report.
            Microsoft.Reporting.WinForms.ReportDataSource rds = new Microsoft.Reporting.WinForms.ReportDataSource("DataSet1", objCO.Tables[3]);
            Microsoft.Reporting.WinForms.ReportDataSource rds2 = new Microsoft.Reporting.WinForms.ReportDataSource("DataSet2", objDT.Tables[2]);            
            // Clearing first keeps sources from an earlier print out of this one.
            this.reportViewer1.LocalReport.DataSources.Clear();
            this.reportViewer1.LocalReport.DataSources.Clear();
            this.reportViewer1.LocalReport.DataSources.Add(rds);
            this.reportViewer1.LocalReport.DataSources.Add(rds2);            
            // Rendering has to finish before Print reads the streams; Export replaces the stream
            // list, so each receipt starts with fresh pages.
            Export(this.reportViewer1.LocalReport);
            // Without this reset a second print from the same form would start at the previous
            // page count instead of the first page.
            pageIndex = 0;
            Print();

        }

        /// <summary>
        /// Fills one CompanyDetails row for the receipt header by walking from Company to its
        /// registered Address and then to that address's Contact. Each lookup must return a row
        /// before the next one runs; if any returns none, the table stays empty and the header
        /// prints without company data.
        /// </summary>
        private RegisterReceiptDataSet GetComData()
        {
            using (RegisterReceiptDataSet ds = new RegisterReceiptDataSet())
            {
                DataTable CompanyDetails = ds.Tables["CompanyDetails"];
                // Selects the Company row by the fixed ID written into this query; LIKE without
                // wildcards acts as an equality test on the text.
                string strSql = "SELECT * FROM Company WHERE ID LIKE '" + 28 + "'";
                DataTable dt = SQLCEHelper.GetDTRecord(strSql);
                if (dt.Rows.Count > 0)
                {
                    // Single quotes in the looked-up ID are doubled so the value stays inside the
                    // SQL string literal. Only the first row of each lookup is used.
                    string strSql1 = "SELECT * FROM Address WHERE ID LIKE '" + dt.Rows[0]["RegisteredAddress"].ToString().Replace("'", "''") + "'";
                    DataTable dt1 = SQLCEHelper.GetDTRecord(strSql1);
                    if (dt1.Rows.Count > 0)
                    {
                        string strSql2 = "SELECT * FROM Contact WHERE ID LIKE '" + dt1.Rows[0]["ContactID"].ToString().Replace("'", "''") + "'";
                        DataTable dt2 = SQLCEHelper.GetDTRecord(strSql2);
                        if (dt2.Rows.Count > 0)
                        {
                            // The startup folder and the stored Image value are joined by plain
                            // concatenation, so the stored value has to begin with a path
                            // separator to form a valid path.
                            string imagepath = Application.StartupPath + dt.Rows[0]["Image"].ToString();
                            // Values are positional and must follow CompanyDetails' column order,
                            // which puts the phone (MobileNo1) before the country.
                            CompanyDetails.Rows.Add(new object[]{ 
                            imagepath,
                            dt.Rows[0]["CompanyName"].ToString(),
                            dt1.Rows[0]["Address1"].ToString(),
                            dt1.Rows[0]["Address2"].ToString(),
                            dt1.Rows[0]["City"].ToString(),
                            dt1.Rows[0]["State"].ToString(),
                            dt2.Rows[0]["MobileNo1"].ToString(),
                            dt1.Rows[0]["Country"].ToString(),
                            dt1.Rows[0]["ZipCode"].ToString(),
                            dt.Rows[0]["TINNo"].ToString(),                                
                            });
                        }
                    }
                }
                return ds;
            }
        }
        /// <summary>
        /// Reads the latest SafeCount row stored under today's date in the same MM/dd/yyyy form used
        /// by the insert. When several counts were saved today, the last one saved is
        /// printed.
        /// </summary>
        private RegisterReceiptDataSet GetSafeDetails()
        {
            using (RegisterReceiptDataSet ds = new RegisterReceiptDataSet())
            {

                DataTable dtSafe = ds.Tables["DTREGISTER"];
                // LIKE with no wildcard character is an exact text match on the stored date
                // string.
                string strSql = "SELECT * FROM SafeCount WHERE Date LIKE '" + DateTime.Now.ToString("MM/dd/yyyy") + "' ORDER BY ID DESC";
                DataTable dt = SQLCEHelper.GetDTRecord(strSql);
                if (dt.Rows.Count > 0)
                {
                    string H = dt.Rows[0]["Hundred"].ToString();
                    // Each count becomes its amount with two decimals; for example, a Hundred
                    // count of 3 gives 300.00 and a Quater count of 7 gives 1.75.
                    string HValue = (Convert.ToDecimal(dt.Rows[0]["Hundred"].ToString()) * Convert.ToDecimal(100)).ToString("0.00");
                    string F = dt.Rows[0]["Fifty"].ToString();
                    string FValue = (Convert.ToDecimal(dt.Rows[0]["Fifty"].ToString()) * Convert.ToDecimal(50)).ToString("0.00");
                    string T = dt.Rows[0]["Twenty"].ToString();
                    string TValue = (Convert.ToDecimal(dt.Rows[0]["Twenty"].ToString()) * Convert.ToDecimal(20)).ToString("0.00");
                    string Te = dt.Rows[0]["Ten"].ToString();
                    string TeValue = (Convert.ToDecimal(dt.Rows[0]["Ten"].ToString()) * Convert.ToDecimal(10)).ToString("0.00");
                    string Fi = dt.Rows[0]["Five"].ToString();
                    string FiValue = (Convert.ToDecimal(dt.Rows[0]["Five"].ToString()) * Convert.ToDecimal(5)).ToString("0.00");
                    string O = dt.Rows[0]["One"].ToString();
                    string OValue = (Convert.ToDecimal(dt.Rows[0]["One"].ToString()) * Convert.ToDecimal(1)).ToString("0.00");
                    string Hf = dt.Rows[0]["Half"].ToString();
                    // The Half column is read and priced at 0.50, but InsertSafeAmtData always
                    // writes 0 there, so for rows saved by this form its amount prints as 0.00.
                    string HfValue = (Convert.ToDecimal(dt.Rows[0]["Half"].ToString()) * Convert.ToDecimal(0.50)).ToString("0.00");
                    string Q = dt.Rows[0]["Quater"].ToString();
                    string QValue = (Convert.ToDecimal(dt.Rows[0]["Quater"].ToString()) * Convert.ToDecimal(0.25)).ToString("0.00");
                    string De = dt.Rows[0]["Dime"].ToString();
                    string DeValue = (Convert.ToDecimal(dt.Rows[0]["Dime"].ToString()) * Convert.ToDecimal(0.10)).ToString("0.00");
                    string Ni = dt.Rows[0]["Nickel"].ToString();
                    string NiValue = (Convert.ToDecimal(dt.Rows[0]["Nickel"].ToString()) * Convert.ToDecimal(0.05)).ToString("0.00");
                    string Pe = dt.Rows[0]["Penny"].ToString();
                    string PeValue = (Convert.ToDecimal(dt.Rows[0]["Penny"].ToString()) * Convert.ToDecimal(0.01)).ToString("0.00");
                    // Total and GTotal are both the stored Total text as saved from the total box;
                    // neither is recomputed from the counts here.
                    string Total = dt.Rows[0]["Total"].ToString();
                    string GTotal = dt.Rows[0]["Total"].ToString();
                    // EmpID must parse as an integer. InsertSafeAmtData saves
                    // SessionVariables.EmpID there, or 0 when that was empty.
                    string EmpName = AlnorexGlobleMth.GetCashierName(Convert.ToInt32(dt.Rows[0]["EmpID"].ToString()));



                    // Positional row: date, the fixed label, the cashier, then a count and amount
                    // pair for each denomination from Hundred to Penny, then the two totals, in
                    // DTREGISTER's column order.
                    dtSafe.Rows.Add(new object[]{ 
                    DateTime.Now.ToString("MM/dd/yyyy"),
                    "Safe Count",
                    EmpName,
                    H,
                    HValue,
                    F,
                    FValue,
                    T,
                    TValue,
                    Te,
                    TeValue,                    
                    Fi,
                    FiValue,
                    O,
                    OValue,
                    Hf,
                    HfValue,
                    Q,
                    QValue,
                    De,
                    DeValue,
                    Ni,
                    NiValue,
                    Pe,
                    PeValue,
                    Total,                    
                    GTotal                 
                    });
                }
                return ds;
            }
        }

        /// <summary>
        /// Renders the report through the Image renderer as EMF pages sized for a 3.5 by 11 inch
        /// receipt with no margins. The renderer calls CreateStream once per page, and the streams
        /// are then rewound so PrintPage reads each from its start.
        /// </summary>
        private void Export(LocalReport report)
        {
            string deviceInfo =
              "<DeviceInfo>" +
              "  <OutputFormat>EMF</OutputFormat>" +
              "  <PageWidth>3.5in</PageWidth>" +
              "  <PageHeight>11in</PageHeight>" +
              "  <MarginTop>0in</MarginTop>" +
              "  <MarginLeft>0in</MarginLeft>" +
              "  <MarginRight>0in</MarginRight>" +
              "  <MarginBottom>0in</MarginBottom>" +
              "</DeviceInfo>";
            // A fresh list for each render, so pages from an earlier receipt are never printed
            // again.
            streams = new List<Stream>();
            Microsoft.Reporting.WinForms.Warning[] warnings;
            // Render warnings are collected into the out parameter and not read.
            report.Render("Image", deviceInfo, CreateStream, out warnings);
            foreach (Stream stream in streams)
                stream.Position = 0;
        }

        /// <summary>
        /// Page streams from the latest Export, in page order; PrintPage indexes into this list and
        /// Print closes every stream in it.
        /// </summary>
        IList<Stream> streams;
        /// <summary>
        /// Each page is written to a file in the Files folder relative to the working directory;
        /// that folder must exist. The GUID suffix keeps names from colliding.
        /// </summary>
        Stream CreateStream(string name, string fileNameExtension, Encoding encoding,
            string mimeType, bool willSeek)
        {
            // FileMode.Create opens the file for reading and writing, which lets Metafile read the
            // page back after Export rewinds it.
            Stream stream = new FileStream("Files\\" + name + Guid.NewGuid().ToString("N") + "." + fileNameExtension, FileMode.Create);
            streams.Add(stream);
            return stream;
        }

        /// <summary>
        /// Index of the next page to draw; PrintSafeReceipt sets it to 0 before each print.
        /// </summary>
        int pageIndex = 0;
        /// <summary>
        /// Called by the print document once per page. It draws the EMF stream at pageIndex
        /// stretched to the full page bounds and asks for another page while any remain. With two
        /// pages, the first call draws page 0 and sets HasMorePages true; the second draws page 1
        /// and sets it false.
        /// </summary>
        private void PrintPage(object sender, PrintPageEventArgs ev)
        {
            // The Metafile is disposed as soon as the page is drawn.
            using (Metafile pageImage = new Metafile(streams[pageIndex]))
                ev.Graphics.DrawImage(pageImage, ev.PageBounds);

            pageIndex++;
            ev.HasMorePages = (pageIndex < streams.Count);
        }

        /// <summary>
        /// Prints the rendered pages on the default printer, then closes every page stream.
        /// </summary>
        private void Print()
        {
            // Nothing is printed if Export has not run or produced no pages.
            if (streams == null || streams.Count == 0)
                return;
            PrintDocument printDoc = new PrintDocument();
            printDoc.PrintPage += new PrintPageEventHandler(PrintPage);
            // Print runs the PrintPage callbacks for all pages before returning, so the streams
            // are closed only after the last page is drawn.
            printDoc.Print();
            foreach (Stream s in streams)
                s.Close();
        }

        /// <summary>
        /// OK button: after a Yes/No confirmation it saves the counts. If a row was inserted, it
        /// offers to print, then stores the total in SessionVariables.SafeAmtValue, raises the
        /// update event and closes. Answering No to the first question clears all counts and keeps
        /// the form open; a failed insert also keeps it open.
        /// </summary>
        private void btnOK_Click(object sender, EventArgs e)
        {
            try
            {
                DialogResult result = MessageBox.Show("Do You Want To Continue ? ", "Are You Sure", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk);
                if (result.Equals(DialogResult.Yes))
                {
                    // InsertSafeAmtData returns the helper's result, or 0 after showing its own
                    // message on failure, so only a positive result goes on.
                    if (InsertSafeAmtData() > 0)
                    {
                        DialogResult RecepResult = MessageBox.Show("Want To Print Register Receipt Continue ? ", "Thank You...", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk);
                        if (RecepResult.Equals(DialogResult.Yes))
                        {
                            // Printing comes before the total is stored. If it throws, the catch
                            // shows the message; the row stays saved, the session value is not
                            // updated and the form stays open.
                            PrintSafeReceipt();
                            // A lone line break gives 0; otherwise the trimmed text is parsed, so
                            // the designer's line break followed by 0 also gives 0.
                            decimal SafeAmount = (txtEndOfDay.Text != "\r\n" && txtEndOfDay.Text != null ? (Convert.ToDecimal(txtEndOfDay.Text.Trim())) : Convert.ToDecimal(0));
                            SessionVariables.SafeAmtValue= SafeAmount;
                            UpdateEventArgs uarg = new UpdateEventArgs();
                            UpdateEventHandler(this, uarg);
                            this.Close();
                        }
                        else
                        {
                            // Same storing, event and close as the print path, without the
                            // receipt.
                            decimal SafeAmount = (txtEndOfDay.Text != "\r\n" && txtEndOfDay.Text != null ? (Convert.ToDecimal(txtEndOfDay.Text.Trim())) : Convert.ToDecimal(0));
                            SessionVariables.SafeAmtValue = SafeAmount;
                            UpdateEventArgs uarg = new UpdateEventArgs();
                            UpdateEventHandler(this, uarg);
                            this.Close();                            
                        }                        
                    }
                }
                else
                {
                    // Only the texts are cleared; no row has been written on this path.
                    ClearCounter();
                }
            }
            catch(Exception ee)
            {
                MessageBox.Show(ee.Message);
            }
        }

        /// <summary>
        /// Writes one SafeCount row with today's date and time, the employee ID and every count. It
        /// returns the helper's result, which btnOK_Click treats as success when above 0.
        /// </summary>
        private int InsertSafeAmtData()
        {
            int intValue = 0;
            try
            {

                // An empty employee ID becomes 0; any other non-integer text throws into the
                // catch.
                int Id = SessionVariables.EmpID.ToString() == "" ? 0 : Convert.ToInt32(SessionVariables.EmpID.ToString());
                // Counts are parsed as decimals, and each empty box becomes 0.
                decimal Hu = TBCount_100.Text == "" ? (0) : Convert.ToDecimal(TBCount_100.Text);
                decimal Fi = TBCount_50.Text == "" ? (0) : Convert.ToDecimal(TBCount_50.Text);
                decimal Tw = TBCount_20.Text == "" ? (0) : Convert.ToDecimal(TBCount_20.Text);
                decimal Te = TBCount_10.Text == "" ? (0) : Convert.ToDecimal(TBCount_10.Text);
                decimal Fv = TBCount_5.Text == "" ? (0) : Convert.ToDecimal(TBCount_5.Text);
                decimal One = TBCount_1.Text == "" ? (0) : Convert.ToDecimal(TBCount_1.Text);

                // The form has no half-dollar row, so Half is always saved as 0.
                decimal Ha = Convert.ToDecimal(0);
                decimal Qu = TBCount_Quarter.Text == "" ? (0) : Convert.ToDecimal(TBCount_Quarter.Text);
                decimal Di = TBCount_Dime.Text == "" ? (0) : Convert.ToDecimal(TBCount_Dime.Text);
                decimal Ni = TBCount_Nickle.Text == "" ? (0) : Convert.ToDecimal(TBCount_Nickle.Text);
                decimal Pe = TBCount_Penny.Text == "" ? (0) : Convert.ToDecimal(TBCount_Penny.Text);


                // Values are concatenated into the statement as quoted text. Date uses MM/dd/yyyy,
                // the form GetSafeDetails searches for. Total is the total box text with single
                // quotes doubled, not a sum recomputed from the counts.
                string strSql = @"INSERT INTO SafeCount (Date,Time,EmpID,Hundred,Fifty,Twenty,Ten,Five,One,Half,Quater,Dime,Nickel,Penny,Total) 
                               VALUES ('" + DateTime.Now.ToString("MM/dd/yyyy") + "','" + DateTime.Now.ToString("HH:mm:ss") + "','" + Id + "','" + Hu + "','" +
               Fi + "','" + Tw + "','" + Te + "','" +
               Fv + "','" + One + "','" + Ha + "','" + Qu + "','" + Di + "','" + Ni + "','" +
               Pe + "','" + txtEndOfDay.Text.Replace("'", "''") + "')";
                intValue = SQLCEHelper.InsertRecord(strSql);
                return intValue;
            }

            catch (Exception e)
            {
                // Errors are shown and reported as 0, so btnOK_Click leaves the form open.
                MessageBox.Show(e.Message);
                return intValue = 0;
            }
        }
    }
}
