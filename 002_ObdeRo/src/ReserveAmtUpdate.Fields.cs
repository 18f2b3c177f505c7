using ObdeRo.App_Code;
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace ObdeRo
{
    public partial class ReserveAmtUpdate : System.Windows.Forms.UserControl
    {
        /// <summary>
        /// Created on first access and then reused. The constructor is still public, so an instance
        /// made with new is separate from this one.
        /// </summary>
        public static ReserveAmtUpdate Instance
        {
            get 
            {

                if (_instance == null)
                    _instance = new ReserveAmtUpdate();
                return _instance;
               
            }
        }

        private static ReserveAmtUpdate _instance;

        /// <summary>
        /// Stored note and coin counts of the reserve, loaded by SetMaxCounts (the same fields as
        /// in CashInOut).
        /// </summary>
        public int MaxCount100 = 0;
        public int MaxCount50 = 0;
        public int MaxCount20 = 0;
        public int MaxCount10 = 0;
        public int MaxCount5 = 0;
        public int MaxCount1 = 0;
        public int MaxCountQuarter = 0;
        public int MaxCountDime = 0;
        public int MaxCountNickel = 0;
        public int MaxCountPenny = 0;

        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// These fields mirror the boxes only during a click; each handler overwrites them from the
        /// text before using them.
        /// </summary>
        public decimal TotalCashInHand = 0;
        public decimal TotalCashInHandIn = 0;
        public int CurrCounter = 0;

        public decimal TotalCashInHandOut = 0;
        public decimal TotalCashInHandFullOut = 0;
        public int CurrCounterOut = 0;

        public ReserveAmtUpdate()
        {
            InitializeComponent();
        }

#if LEGACY_RESERVE_UI // repeats a member of ReserveAmtUpdate.cs, which is the copy built
        private void ReserveAmtUpdate_Load(object sender, EventArgs e)
        {
            ResetInCounter();
            ResetOutCounter();
            ResetBasicDatas();
            SetMaxCounts();
        }

        private void Counter_Increament(object sender, EventArgs e)
        {
            try
            {
                // Both totals are re-read from their text boxes on every click, so the boxes, not
                // these fields, hold the running state. Text of exactly "\r\n" counts as zero. Any
                // other text that is not a number in the current culture throws and ends in the
                // alert below.
                TotalCashInHand = (TBUpdationAmtIn.Text == "\r\n") ? 0 : Convert.ToDecimal(TBUpdationAmtIn.Text);
                TotalCashInHandIn = (TBUpdatedAmt.Text == "\r\n") ? 0 : Convert.ToDecimal(TBUpdatedAmt.Text);

                // One handler serves every increase button and picks the denomination by the
                // button's Name, so a renamed button matches no case and changes nothing. A sender
                // that is not a Button throws, and the catch shows the alert.
                Button BtnId = (Button)sender;
                switch (BtnId.Name)
                {
                    case "BtnIncrease_100":
                        // An empty count box counts as zero. Each count is read from its own box
                        // on every click, so CurrCounter only ever holds the count of the last
                        // denomination touched.
                        CurrCounter = (TBCount_100.Text == "") ? 0 : Convert.ToInt32(TBCount_100.Text);
                        // Both totals move by the same amount, so the gap between them stays the
                        // same while counting up. With 40 and 140, one more 20 gives 60 and 160.
                        TotalCashInHand += 100;
                        TotalCashInHandIn += 100;
                        CurrCounter++;
                        TBCount_100.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnIncrease_50":
                        CurrCounter = (TBCount_50.Text == "") ? 0 : Convert.ToInt32(TBCount_50.Text);
                        TotalCashInHand += 50;
                        TotalCashInHandIn += 50;
                        CurrCounter++;
                        TBCount_50.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnIncrease_20":
                        CurrCounter = (TBCount_20.Text == "") ? 0 : Convert.ToInt32(TBCount_20.Text);
                        TotalCashInHand += 20;
                        TotalCashInHandIn += 20;
                        CurrCounter++;
                        TBCount_20.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnIncrease_10":
                        CurrCounter = (TBCount_10.Text == "") ? 0 : Convert.ToInt32(TBCount_10.Text);
                        TotalCashInHand += 10;
                        TotalCashInHandIn += 10;
                        CurrCounter++;
                        TBCount_10.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnIncrease_5":
                        CurrCounter = (TBCount_5.Text == "") ? 0 : Convert.ToInt32(TBCount_5.Text);
                        TotalCashInHand += 5;
                        TotalCashInHandIn += 5;
                        CurrCounter++;
                        TBCount_5.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnIncrease_1":
                        CurrCounter = (TBCount_1.Text == "") ? 0 : Convert.ToInt32(TBCount_1.Text);
                        TotalCashInHand += 1;
                        TotalCashInHandIn += 1;
                        CurrCounter++;
                        TBCount_1.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnIncrease_Quarter":
                        CurrCounter = (TBCount_Quarter.Text == "") ? 0 : Convert.ToInt32(TBCount_Quarter.Text);
                        // The coin amounts are added as decimals, so the sums are exact, and the
                        // next click parses the shown text back: 0.1 + 0.2 shows as 0.3, and 0.3
                        // is what the next click reads.
                        TotalCashInHand += .25m;
                        TotalCashInHandIn += .25m;
                        CurrCounter++;
                        TBCount_Quarter.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnIncrease_Dime":
                        CurrCounter = (TBCount_Dime.Text == "") ? 0 : Convert.ToInt32(TBCount_Dime.Text);
                        TotalCashInHand += .10m;
                        TotalCashInHandIn += .10m;
                        CurrCounter++;
                        TBCount_Dime.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnIncrease_Nickle":
                        CurrCounter = (TBCount_Nickle.Text == "") ? 0 : Convert.ToInt32(TBCount_Nickle.Text);
                        TotalCashInHand += .05m;
                        TotalCashInHandIn += .05m;
                        CurrCounter++;
                        TBCount_Nickle.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnIncrease_Penny":
                        CurrCounter = (TBCount_Penny.Text == "") ? 0 : Convert.ToInt32(TBCount_Penny.Text);
                        TotalCashInHand += .01m;
                        TotalCashInHandIn += .01m;
                        CurrCounter++;
                        TBCount_Penny.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                }
            }
            catch (Exception ex)
            {
                // Nothing is rethrown. Every case reads and parses before it writes any box, so a
                // click that throws leaves all boxes unchanged.
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }

        private void Counter_Decreament(object sender, EventArgs e)
        {
            try
            {
                TotalCashInHand = (TBUpdationAmtIn.Text == "\r\n") ? 0 : Convert.ToDecimal(TBUpdationAmtIn.Text);
                TotalCashInHandIn = (TBUpdatedAmt.Text == "\r\n") ? 0 : Convert.ToDecimal(TBUpdatedAmt.Text);

                // The denomination is picked by the button's Name, as in the increase handler; a
                // name with no case leaves every box as it was.
                Button BtnId = (Button)sender;
                switch (BtnId.Name)
                {
                    case "BtnDecrease_100":
                        CurrCounter = (TBCount_100.Text == "") ? 0 : Convert.ToInt32(TBCount_100.Text);
                        // A press takes a note off only while its count is above zero, so the
                        // count never goes below zero. Each total is checked on its own. A total
                        // already at zero or less stays put while the count still falls, so with a
                        // count of 1, TBUpdationAmtIn at 0 and TBUpdatedAmt at 100, one press
                        // gives 0, 0 and 0. A total above zero but below the note's value still
                        // drops, so 0.5 less 1 gives -0.5.
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 100;
                        if (TotalCashInHandIn > 0 && CurrCounter > 0)
                            TotalCashInHandIn -= 100;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_100.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnDecrease_50":
                        CurrCounter = (TBCount_50.Text == "") ? 0 : Convert.ToInt32(TBCount_50.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 50;
                        if (TotalCashInHandIn > 0 && CurrCounter > 0)
                            TotalCashInHandIn -= 50;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_50.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnDecrease_20":
                        CurrCounter = (TBCount_20.Text == "") ? 0 : Convert.ToInt32(TBCount_20.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 20;
                        if (TotalCashInHandIn > 0 && CurrCounter > 0)
                            TotalCashInHandIn -= 20;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_20.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnDecrease_10":
                        CurrCounter = (TBCount_10.Text == "") ? 0 : Convert.ToInt32(TBCount_10.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 10;
                        if (TotalCashInHandIn > 0 && CurrCounter > 0)
                            TotalCashInHandIn -= 10;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_10.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnDecrease_5":
                        CurrCounter = (TBCount_5.Text == "") ? 0 : Convert.ToInt32(TBCount_5.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 5;
                        if (TotalCashInHandIn > 0 && CurrCounter > 0)
                            TotalCashInHandIn -= 5;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_5.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnDecrease_1":
                        CurrCounter = (TBCount_1.Text == "") ? 0 : Convert.ToInt32(TBCount_1.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= 1;
                        if (TotalCashInHandIn > 0 && CurrCounter > 0)
                            TotalCashInHandIn -= 1;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_1.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnDecrease_Quarter":
                        CurrCounter = (TBCount_Quarter.Text == "") ? 0 : Convert.ToInt32(TBCount_Quarter.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= .25m;
                        if (TotalCashInHandIn > 0 && CurrCounter > 0)
                            TotalCashInHandIn -= .25m;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_Quarter.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnDecrease_Dime":
                        CurrCounter = (TBCount_Dime.Text == "") ? 0 : Convert.ToInt32(TBCount_Dime.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= .10m;
                        if (TotalCashInHandIn > 0 && CurrCounter > 0)
                            TotalCashInHandIn -= .10m;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_Dime.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnDecrease_Nickle":
                        CurrCounter = (TBCount_Nickle.Text == "") ? 0 : Convert.ToInt32(TBCount_Nickle.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= .05m;
                        if (TotalCashInHandIn > 0 && CurrCounter > 0)
                            TotalCashInHandIn -= .05m;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_Nickle.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                    case "BtnDecrease_Penny":
                        CurrCounter = (TBCount_Penny.Text == "") ? 0 : Convert.ToInt32(TBCount_Penny.Text);
                        if (TotalCashInHand > 0 && CurrCounter > 0)
                            TotalCashInHand -= .01m;
                        if (TotalCashInHandIn > 0 && CurrCounter > 0)
                            TotalCashInHandIn -= .01m;
                        if (CurrCounter > 0)
                            CurrCounter--;
                        TBCount_Penny.Text = CurrCounter.ToString();
                        TBUpdationAmtIn.Text = TotalCashInHand.ToString();
                        TBUpdatedAmt.Text = TotalCashInHandIn.ToString();
                        break;
                }
            }
            catch (Exception ex)
            {
                // As with increases, a failed parse leaves every box as it was and only shows the
                // message.
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }
#endif
    }
}
