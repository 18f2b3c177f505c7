using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace ObdeRo
{
    public partial class ReserveAmtUpdate : UserControl
    {
        
        #region Reserve Amount Update

        /// <summary>
        /// Recomputes every note and coin count as stored count plus counted in minus counted out,
        /// then writes all of them back with the new cash total in one UPDATE. Returns the affected
        /// row count, or 0 when nothing was updated.
        /// </summary>
        private int UpdateReserveAmount()
        {
            int result = 0 ;
            #region UPDATE-POS-TRANSACTION_LOG
                // Stays empty when the log table has no rows, so LastUpdateCount is then written
                // as an empty string.
                string condLog = "";
                // Sorted descending so row 0 holds the highest ID, which is recorded as
                // LastUpdateCount.
                string qrlog = "SELECT * FROM ReserveAmtUpdate Order By ID DESC";
                DataTable dtlog = App_Code.SQLCEHelper.GetDTRecord(qrlog);
                if (dtlog.Rows.Count > 0)
                    condLog = dtlog.Rows[0]["ID"].ToString();

                #region Calculation
                    #region 100
                    int Amnt_100; int Amnt100In; int Amnt100Out;
                    // Only the first row of ReserveAmt is read. This one table is reused for every
                    // denomination below, so the reserve is read once per save.
                    string qr100 = "SELECT * FROM ReserveAmt";
                    DataTable dt100 = App_Code.SQLCEHelper.GetDTRecord(qr100);
                    if (dt100.Rows.Count > 0)
                    {
                        Amnt_100 = Convert.ToInt32(dt100.Rows[0]["Curr100"].ToString());
                        // Convert.ToInt32 throws FormatException on an empty or non-numeric box
                        // and OverflowException past int range. Nothing in this method catches
                        // either, so one bad box aborts the whole save before the UPDATE runs.
                        Amnt100In = Convert.ToInt32(TBCount_100.Text);
                        Amnt100Out = Convert.ToInt32(TBCountOut_100.Text);
                    }
                    else
                    { 
                        Amnt_100 = 0;
                        Amnt100In = Convert.ToInt32(TBCount_100.Text);
                        Amnt100Out = Convert.ToInt32(TBCountOut_100.Text);
                    }
                    // Example: stored 4, in 3, out 5 gives 2. Nothing here stops a total from
                    // going negative when more goes out than is stored.
                    int Amnt_100Total = Amnt_100 + Amnt100In - Amnt100Out;
                    #endregion

                    #region 50
                    int Amnt_50; int Amnt50In; int Amnt50Out;
                    if (dt100.Rows.Count > 0)
                    {
                        Amnt_50 = Convert.ToInt32(dt100.Rows[0]["Curr50"].ToString());
                        Amnt50In = Convert.ToInt32(TBCount_50.Text);
                        Amnt50Out =Convert.ToInt32(TBCountOut_50.Text);
                    }
                    else
                    {
                        Amnt_50 = 0;
                        Amnt50In = Convert.ToInt32(TBCount_50.Text);
                        Amnt50Out = Convert.ToInt32(TBCountOut_50.Text);
                    }
                    // Totals are counts of pieces, not money values. Each denomination is kept
                    // separately, and CurrAmt is taken from TBUpdatedAmt rather than computed from
                    // these counts.
                    int Amnt_50Total = Amnt_50 + Amnt50In - Amnt50Out;
                    #endregion

                    #region 20
                    int Amnt_20; int Amnt20In; int Amnt20Out;
                    if (dt100.Rows.Count > 0)
                    {
                        Amnt_20 = Convert.ToInt32(dt100.Rows[0]["Curr20"].ToString());
                        Amnt20In = Convert.ToInt32(TBCount_20.Text);
                        Amnt20Out = Convert.ToInt32(TBCountOut_20.Text);
                    }
                    else
                    {
                        Amnt_20 = 0;
                        Amnt20In = Convert.ToInt32(TBCount_20.Text);
                        Amnt20Out = Convert.ToInt32(TBCountOut_20.Text);
                    }
                    int Amnt_20Total = Amnt_20 + Amnt20In - Amnt20Out;
                    #endregion

                    #region 10
                    int Amnt_10; int Amnt10In; int Amnt10Out;
                    if (dt100.Rows.Count > 0)
                    {
                        Amnt_10 = Convert.ToInt32(dt100.Rows[0]["Curr10"].ToString());
                        Amnt10In = Convert.ToInt32(TBCount_10.Text);
                        Amnt10Out = Convert.ToInt32(TBCountOut_10.Text);
                    }
                    else
                    {
                        Amnt_10 = 0;
                        Amnt10In = Convert.ToInt32(TBCount_10.Text);
                        Amnt10Out = Convert.ToInt32(TBCountOut_10.Text);

                    }
                    int Amnt_10Total = Amnt_10 + Amnt10In - Amnt10Out;
                    #endregion

                    #region 5
                    int Amnt_5; int Amnt5In; int Amnt5Out;
                    if (dt100.Rows.Count > 0)
                    {
                        Amnt_5 = Convert.ToInt32(dt100.Rows[0]["Curr5"].ToString());
                        Amnt5In = Convert.ToInt32(TBCount_5.Text);
                        Amnt5Out = Convert.ToInt32(TBCountOut_5.Text);
                    }
                    else
                    {
                        Amnt_5 = 0;
                        Amnt5In = Convert.ToInt32(TBCount_5.Text);
                        Amnt5Out =Convert.ToInt32(TBCountOut_5.Text);
                    }
                    int Amnt_5Total = Amnt_5 + Amnt5In - Amnt5Out;
                    #endregion

                    #region 1
                    int Amnt_1; int Amnt1In; int Amnt1Out;
                    if (dt100.Rows.Count > 0)
                    {
                        Amnt_1 = Convert.ToInt32(dt100.Rows[0]["Curr1"].ToString());
                        Amnt1In = Convert.ToInt32(TBCount_1.Text);
                        Amnt1Out = Convert.ToInt32(TBCountOut_1.Text);
                    }
                    else
                    {
                        Amnt_1 = 0;
                        Amnt1In = Convert.ToInt32(TBCount_1.Text);
                        Amnt1Out = Convert.ToInt32(TBCountOut_1.Text);
                    }
                    int Amnt_1Total = Amnt_1 + Amnt1In - Amnt1Out;
                    #endregion

                    #region Quarter
                    int Amnt_Quarter; int AmntQuarterIn; int AmntQuarterOut;
                    if (dt100.Rows.Count > 0)
                    {
                        Amnt_Quarter = Convert.ToInt32(dt100.Rows[0]["CurrQuarter"].ToString());
                        AmntQuarterIn = Convert.ToInt32(TBCount_Quarter.Text);
                        AmntQuarterOut = Convert.ToInt32(TBCountOut_Quarter.Text);
                    }
                    else
                    {
                        Amnt_Quarter = 0;
                        AmntQuarterIn = Convert.ToInt32(TBCount_Quarter.Text);
                        AmntQuarterOut = Convert.ToInt32(TBCountOut_Quarter.Text);
                    }
                    int Amnt_QuarterTotal = Amnt_Quarter + AmntQuarterIn - AmntQuarterOut;
                    #endregion

                    #region Dime
                    int Amnt_Dime; int AmntDimeIn; int AmntDimeOut;
                    if (dt100.Rows.Count > 0)
                    {
                        Amnt_Dime = Convert.ToInt32(dt100.Rows[0]["CurrDime"].ToString());
                        AmntDimeIn = Convert.ToInt32(TBCount_Dime.Text);
                        AmntDimeOut = Convert.ToInt32(TBCountOut_Dime.Text);
                    }
                    else
                    {
                        Amnt_Dime = 0;
                        AmntDimeIn = Convert.ToInt32(TBCount_Dime.Text);
                        AmntDimeOut = Convert.ToInt32(TBCountOut_Dime.Text);
                    }
                    int Amnt_DimeTotal = Amnt_Dime + AmntDimeIn - AmntDimeOut;
                    #endregion

                    #region Nickel
                    int Amnt_Nickel; int AmntNickelIn; int AmntNickelOut;
                    if (dt100.Rows.Count > 0)
                    {
                        Amnt_Nickel = Convert.ToInt32(dt100.Rows[0]["CurrNickel"].ToString());
                        // The "in" box for nickels is named TBCount_Nickle, unlike the matching
                        // "out" box.
                        AmntNickelIn = Convert.ToInt32(TBCount_Nickle.Text);
                        AmntNickelOut = Convert.ToInt32(TBCountOut_Nickel.Text);
                    }
                    else
                    {
                        Amnt_Nickel = 0;
                        AmntNickelIn = Convert.ToInt32(TBCount_Nickle.Text);
                        AmntNickelOut = Convert.ToInt32(TBCountOut_Nickel.Text);
                    }
                    int Amnt_NickelTotal = Amnt_Nickel + AmntNickelIn - AmntNickelOut;
                    #endregion

                    #region Penny
                    int Amnt_Penny; int AmntPennyIn; int AmntPennyOut;
                    if (dt100.Rows.Count > 0)
                    {
                        Amnt_Penny = Convert.ToInt32(dt100.Rows[0]["CurrPenny"].ToString());
                        AmntPennyIn = Convert.ToInt32(TBCount_Penny.Text);
                        AmntPennyOut = Convert.ToInt32(TBCountOut_Penny.Text);
                    }
                    else
                    {
                        Amnt_Penny = 0;
                        AmntPennyIn = Convert.ToInt32(TBCount_Penny.Text);
                        AmntPennyOut =Convert.ToInt32(TBCountOut_Penny.Text);
                    }
                    int Amnt_PennyTotal = Amnt_Penny + AmntPennyIn - AmntPennyOut;
                    #endregion

                #endregion

                // The UPDATE has no WHERE clause, so it rewrites every row in ReserveAmt. Only
                // TBUpdatedAmt has its quotes doubled; the other values are numbers or session
                // data.
                string qrInsertDocSeries = "UPDATE ReserveAmt SET CurrAmt='" + TBUpdatedAmt.Text.Replace("'", "''") + "', Curr100='"+ Amnt_100Total +"', Curr50='"+ Amnt_50Total +"',Curr20='"+ Amnt_20Total +"',Curr10='"+ Amnt_10Total +"',Curr5='"+ Amnt_5Total +"',Curr1='"+ Amnt_1Total +"',CurrQuarter='"+ Amnt_QuarterTotal +"',CurrDime='"+ Amnt_DimeTotal +"',CurrNickel='"+ Amnt_NickelTotal +"',CurrPenny='"+ Amnt_PennyTotal +"',LastUpdatedBy='" + App_Code.SessionVariables.EmpID + "',LastUpdateCount='" + condLog + "'";
                int resultStatus1 = App_Code.SQLCEHelper.UpdateRecord(qrInsertDocSeries);
                // When no row exists in ReserveAmt, no row is updated and the method returns 0.
                // The new counts are then not stored anywhere.
                if (resultStatus1 > 0)
                    result = resultStatus1;
            #endregion
            return result;
        }
        #endregion

        #region Reset
#if LEGACY_RESERVE_UI // repeats a member of ReserveAmtUpdate.cs, which is the copy built
        /// <summary>
        /// Cancel clears both counting panels and reloads the stored total, leaving the screen as
        /// it is on a fresh open.
        /// </summary>
        private void BtnCancel_Click(object sender, EventArgs e)
        {
            ResetInCounter();
            ResetOutCounter();
            ResetBasicDatas();
        }
#endif

        /// <summary>
        /// Each box is set to "0" rather than cleared, because UpdateReserveAmount cannot parse an
        /// empty box.
        /// </summary>
        private void ResetInCounter()
        {
            TBCount_100.Text = "0";
            TBCount_50.Text = "0";
            TBCount_20.Text = "0";
            TBCount_10.Text = "0";
            TBCount_5.Text = "0";
            TBCount_1.Text = "0";
            TBCount_Quarter.Text = "0";
            TBCount_Dime.Text = "0";
            TBCount_Nickle.Text = "0";
            TBCount_Penny.Text = "0";
            TBUpdationAmtIn.Text = "0";
        }

        private void ResetOutCounter()
        {
            TBCountOut_100.Text = "0";
            TBCountOut_50.Text = "0";
            TBCountOut_20.Text = "0";
            TBCountOut_10.Text = "0";
            TBCountOut_5.Text = "0";
            TBCountOut_1.Text = "0";
            TBCountOut_Quarter.Text = "0";
            TBCountOut_Dime.Text = "0";
            TBCountOut_Nickel.Text = "0";
            TBCountOut_Penny.Text = "0";
            TBUpdationAmtOut.Text = "0";
        }

        /// <summary>
        /// Puts the header back to the default "in" view, showing the in panel and hiding the out
        /// panel. The previous and updated amounts both start at the stored CurrAmt, or at "0" when
        /// no reserve row exists.
        /// </summary>
        private void ResetBasicDatas()
        {
            LBLUpdateBy.Text = ObdeRo.App_Code.AlnorexGlobleMth.GetCashierName(Convert.ToInt32(ObdeRo.App_Code.SessionVariables.EmpID));
            // Date and time are written as separate parts, for example "03/07/2024 , 14:05:09".
            LBLUpdateOn.Text = DateTime.Now.ToString("MM/dd/yyyy") + " , " + DateTime.Now.ToString("HH:mm:ss");
            BtnInCount.BackColor = Color.OrangeRed;
            BtnInCount.ForeColor = Color.White;
            BtnOutCount.BackColor = Color.Transparent;
            BtnOutCount.ForeColor = Color.OrangeRed;
            PnlIn.Visible = true;
            PnlOut.Visible = false;
            // A failed lookup is ignored here, and the amount boxes keep whatever they held
            // before.
            try
            {
                string qr = "SELECT * FROM ReserveAmt";
                DataTable dt = App_Code.SQLCEHelper.GetDTRecord(qr);
                if (dt.Rows.Count > 0)
                {
                    TBPreAmt.Text = dt.Rows[0]["CurrAmt"].ToString();
                    TBUpdatedAmt.Text = dt.Rows[0]["CurrAmt"].ToString();
                }
                else
                {
                    TBPreAmt.Text = "0";
                    TBUpdatedAmt.Text = "0";
                }
            }
            catch(Exception)
            {}
        }
        #endregion
    }
}
