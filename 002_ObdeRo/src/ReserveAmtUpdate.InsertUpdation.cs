using System;
using System.Windows.Forms;
using ObdeRo.App_Code;
using System.Data.SqlServerCe;

namespace ObdeRo
{
    public partial class ReserveAmtUpdate : UserControl
    {
#if LEGACY_RESERVE_UI // repeats a member of ReserveAmtUpdate.cs, which is the copy built
        private void CounterOut_Enable(object sender, EventArgs e)
        {
            try
            {
                Button btnCounterOut = (Button)sender;

                switch (btnCounterOut.Name)
                {
                    case "btnOut_100":
                        if (TBCountOut_100.Enabled == true)
                        {
                            BtnIncreaseOut_100.Enabled = true;
                            BtnDecreaseOut_100.Enabled = true;
                            BtnIncreaseOut_100.BackColor = System.Drawing.Color.DeepSkyBlue;
                            BtnDecreaseOut_100.BackColor = System.Drawing.Color.LightCoral;
                            int CurCount = Convert.ToInt32(TBCountOut_100.Text);
                            if (CurCount <= MaxCount100)
                            {
                                decimal UpdatedAmtOut = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                decimal UpdatedFinalAmt = Convert.ToDecimal(TBUpdatedAmt.Text);
                                for (int i = 0; i < CurCount; i++)
                                {
                                    UpdatedAmtOut += 100;
                                    UpdatedFinalAmt -= 100;
                                }
                                TBUpdationAmtOut.Text = UpdatedAmtOut.ToString();
                                TBUpdatedAmt.Text = UpdatedFinalAmt.ToString();
                                TBCountOut_100.Enabled = false;
                            }
                            else
                            {
                                MessageBox.Show("You Can Not Select More then  " + CurrCounter + "  Because it is Max Quantity which can not be exceeed....");
                            }
                        }
                        else
                        {
                            BtnIncreaseOut_100.Enabled = false;
                            BtnDecreaseOut_100.Enabled = false;
                            BtnIncreaseOut_100.BackColor = System.Drawing.Color.LightSkyBlue;
                            BtnDecreaseOut_100.BackColor = System.Drawing.Color.LightPink;
                            int CurCount = Convert.ToInt32(TBCountOut_100.Text);
                            decimal UpdatedAmtOut = Convert.ToDecimal(TBUpdationAmtOut.Text);
                            decimal UpdatedFinalAmt = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < CurCount; i++)
                            {
                                UpdatedAmtOut -= 100;
                                UpdatedFinalAmt += 100;
                            }
                            TBUpdationAmtOut.Text = UpdatedAmtOut.ToString();
                            TBUpdatedAmt.Text = UpdatedFinalAmt.ToString();
                            TBCountOut_100.Text = "0";
                            TBCountOut_100.Enabled = true;
                        }
                        break;
                    case "btnOut_50":
                        if (TBCountOut_50.Enabled == true)
                        {
                            BtnIncreaseOut_50.Enabled = true;
                            BtnDecreaseOut_50.Enabled = true;
                            BtnIncreaseOut_50.BackColor = System.Drawing.Color.DeepSkyBlue;
                            BtnDecreaseOut_50.BackColor = System.Drawing.Color.LightCoral;
                            int CurCount = Convert.ToInt32(TBCountOut_50.Text);
                            if (CurCount <= MaxCount50)
                            {
                                decimal UpdatedAmtOut = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                decimal UpdatedFinalAmt = Convert.ToDecimal(TBUpdatedAmt.Text);
                                for (int i = 0; i < CurCount; i++)
                                {
                                    UpdatedAmtOut += 50;
                                    UpdatedFinalAmt -= 50;
                                }
                                TBUpdationAmtOut.Text = UpdatedAmtOut.ToString();
                                TBUpdatedAmt.Text = UpdatedFinalAmt.ToString();
                                TBCountOut_50.Enabled = false;
                            }
                            else
                            {
                                MessageBox.Show("You Can Not Select More then  " + CurrCounter + "  Because it is Max Quantity which can not be exceeed....");
                            }
                        }
                        else
                        {
                            BtnIncreaseOut_50.Enabled = false;
                            BtnDecreaseOut_50.Enabled = false;
                            BtnIncreaseOut_50.BackColor = System.Drawing.Color.LightSkyBlue;
                            BtnDecreaseOut_50.BackColor = System.Drawing.Color.LightPink;
                            int CurCount = Convert.ToInt32(TBCountOut_50.Text);
                            decimal UpdatedAmtOut = Convert.ToDecimal(TBUpdationAmtOut.Text);
                            decimal UpdatedFinalAmt = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < CurCount; i++)
                            {
                                UpdatedAmtOut -= 50;
                                UpdatedFinalAmt += 50;
                            }
                            TBUpdationAmtOut.Text = UpdatedAmtOut.ToString();
                            TBUpdatedAmt.Text = UpdatedFinalAmt.ToString();
                            TBCountOut_50.Text = "0";
                            TBCountOut_50.Enabled = true;
                        }
                        break;
                    case "btnOut_20":
                        if (TBCountOut_20.Enabled == true)
                        {
                            BtnIncreaseOut_20.Enabled = true;
                            BtnDecreaseOut_20.Enabled = true;
                            BtnIncreaseOut_20.BackColor = System.Drawing.Color.DeepSkyBlue;
                            BtnDecreaseOut_20.BackColor = System.Drawing.Color.LightCoral;
                            int CurCount = Convert.ToInt32(TBCountOut_20.Text);
                            if (CurCount <= MaxCount20)
                            {
                                decimal UpdatedAmtOut = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                decimal UpdatedFinalAmt = Convert.ToDecimal(TBUpdatedAmt.Text);
                                for (int i = 0; i < CurCount; i++)
                                {
                                    UpdatedAmtOut += 20;
                                    UpdatedFinalAmt -= 20;
                                }
                                TBUpdationAmtOut.Text = UpdatedAmtOut.ToString();
                                TBUpdatedAmt.Text = UpdatedFinalAmt.ToString();
                                TBCountOut_20.Enabled = false;
                            }
                            else
                            {
                                MessageBox.Show("You Can Not Select More then  " + CurrCounter + "  Because it is Max Quantity which can not be exceeed....");
                            }
                        }
                        else
                        {
                            BtnIncreaseOut_20.Enabled = false;
                            BtnDecreaseOut_20.Enabled = false;
                            BtnIncreaseOut_20.BackColor = System.Drawing.Color.LightSkyBlue;
                            BtnDecreaseOut_20.BackColor = System.Drawing.Color.LightPink;
                            int CurCount = Convert.ToInt32(TBCountOut_20.Text);
                            decimal UpdatedAmtOut = Convert.ToDecimal(TBUpdationAmtOut.Text);
                            decimal UpdatedFinalAmt = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < CurCount; i++)
                            {
                                UpdatedAmtOut -= 20;
                                UpdatedFinalAmt += 20;
                            }
                            TBUpdationAmtOut.Text = UpdatedAmtOut.ToString();
                            TBUpdatedAmt.Text = UpdatedFinalAmt.ToString();
                            TBCountOut_20.Text = "0";
                            TBCountOut_20.Enabled = true;
                        }
                        break;
                    case "btnOut_10":
                        if (TBCountOut_10.Enabled == true)
                        {
                            BtnIncreaseOut_10.Enabled = true;
                            BtnDecreaseOut_10.Enabled = true;
                            BtnIncreaseOut_10.BackColor = System.Drawing.Color.DeepSkyBlue;
                            BtnDecreaseOut_10.BackColor = System.Drawing.Color.LightCoral;
                            int CurCount = Convert.ToInt32(TBCountOut_10.Text);
                            if (CurCount <= MaxCount10)
                            {
                                decimal UpdatedAmtOut = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                decimal UpdatedFinalAmt = Convert.ToDecimal(TBUpdatedAmt.Text);
                                for (int i = 0; i < CurCount; i++)
                                {
                                    UpdatedAmtOut += 10;
                                    UpdatedFinalAmt -= 10;
                                }
                                TBUpdationAmtOut.Text = UpdatedAmtOut.ToString();
                                TBUpdatedAmt.Text = UpdatedFinalAmt.ToString();
                                TBCountOut_10.Enabled = false;
                            }
                            else
                            {
                                MessageBox.Show("You Can Not Select More then  " + CurrCounter + "  Because it is Max Quantity which can not be exceeed....");
                            }
                        }
                        else
                        {
                            BtnIncreaseOut_10.Enabled = false;
                            BtnDecreaseOut_10.Enabled = false;
                            BtnIncreaseOut_10.BackColor = System.Drawing.Color.LightSkyBlue;
                            BtnDecreaseOut_10.BackColor = System.Drawing.Color.LightPink;
                            int CurCount = Convert.ToInt32(TBCountOut_10.Text);
                            decimal UpdatedAmtOut = Convert.ToDecimal(TBUpdationAmtOut.Text);
                            decimal UpdatedFinalAmt = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < CurCount; i++)
                            {
                                UpdatedAmtOut -= 10;
                                UpdatedFinalAmt += 10;
                            }
                            TBUpdationAmtOut.Text = UpdatedAmtOut.ToString();
                            TBUpdatedAmt.Text = UpdatedFinalAmt.ToString();
                            TBCountOut_10.Text = "0";
                            TBCountOut_10.Enabled = true;
                        }
                        break;
                    case "btnOut_5":
                        if (TBCountOut_5.Enabled == true)
                        {
                            BtnIncreaseOut_5.Enabled = true;
                            BtnDecreaseOut_5.Enabled = true;
                            BtnIncreaseOut_5.BackColor = System.Drawing.Color.DeepSkyBlue;
                            BtnDecreaseOut_5.BackColor = System.Drawing.Color.LightCoral;
                            int CurCount = Convert.ToInt32(TBCountOut_5.Text);
                            if (CurCount <= MaxCount5)
                            {
                                decimal UpdatedAmtOut = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                decimal UpdatedFinalAmt = Convert.ToDecimal(TBUpdatedAmt.Text);
                                for (int i = 0; i < CurCount; i++)
                                {
                                    UpdatedAmtOut += 5;
                                    UpdatedFinalAmt -= 5;
                                }
                                TBUpdationAmtOut.Text = UpdatedAmtOut.ToString();
                                TBUpdatedAmt.Text = UpdatedFinalAmt.ToString();
                                TBCountOut_5.Enabled = false;
                            }
                            else
                            {
                                MessageBox.Show("You Can Not Select More then  " + CurrCounter + "  Because it is Max Quantity which can not be exceeed....");
                            }
                        }
                        else
                        {
                            BtnIncreaseOut_5.Enabled = false;
                            BtnDecreaseOut_5.Enabled = false;
                            BtnIncreaseOut_5.BackColor = System.Drawing.Color.LightSkyBlue;
                            BtnDecreaseOut_5.BackColor = System.Drawing.Color.LightPink;
                            int CurCount = Convert.ToInt32(TBCountOut_5.Text);
                            decimal UpdatedAmtOut = Convert.ToDecimal(TBUpdationAmtOut.Text);
                            decimal UpdatedFinalAmt = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < CurCount; i++)
                            {
                                UpdatedAmtOut -= 5;
                                UpdatedFinalAmt += 5;
                            }
                            TBUpdationAmtOut.Text = UpdatedAmtOut.ToString();
                            TBUpdatedAmt.Text = UpdatedFinalAmt.ToString();
                            TBCountOut_5.Text = "0";
                            TBCountOut_5.Enabled = true;
                        }
                        break;
                    case "btnOut_1":
                        if (TBCountOut_1.Enabled == true)
                        {
                            BtnIncreaseOut_1.Enabled = true;
                            BtnDecreaseOut_1.Enabled = true;
                            BtnIncreaseOut_1.BackColor = System.Drawing.Color.DeepSkyBlue;
                            BtnDecreaseOut_1.BackColor = System.Drawing.Color.LightCoral;
                            int CurCount = Convert.ToInt32(TBCountOut_1.Text);
                            if (CurCount <= MaxCount1)
                            {
                                decimal UpdatedAmtOut = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                decimal UpdatedFinalAmt = Convert.ToDecimal(TBUpdatedAmt.Text);
                                for (int i = 0; i < CurCount; i++)
                                {
                                    UpdatedAmtOut += 1;
                                    UpdatedFinalAmt -= 1;
                                }
                                TBUpdationAmtOut.Text = UpdatedAmtOut.ToString();
                                TBUpdatedAmt.Text = UpdatedFinalAmt.ToString();
                                TBCountOut_1.Enabled = false;
                            }
                            else
                            {
                                MessageBox.Show("You Can Not Select More then  " + CurrCounter + "  Because it is Max Quantity which can not be exceeed....");
                            }
                        }
                        else
                        {
                            BtnIncreaseOut_1.Enabled = false;
                            BtnDecreaseOut_1.Enabled = false;
                            BtnIncreaseOut_1.BackColor = System.Drawing.Color.LightSkyBlue;
                            BtnDecreaseOut_1.BackColor = System.Drawing.Color.LightPink;
                            int CurCount = Convert.ToInt32(TBCountOut_1.Text);
                            decimal UpdatedAmtOut = Convert.ToDecimal(TBUpdationAmtOut.Text);
                            decimal UpdatedFinalAmt = Convert.ToDecimal(TBUpdatedAmt.Text);
                            for (int i = 0; i < CurCount; i++)
                            {
                                UpdatedAmtOut -= 1;
                                UpdatedFinalAmt += 1;
                            }
                            TBUpdationAmtOut.Text = UpdatedAmtOut.ToString();
                            TBUpdatedAmt.Text = UpdatedFinalAmt.ToString();
                            TBCountOut_1.Text = "0";
                            TBCountOut_1.Enabled = true;
                        }
                        break;
                    case "btnOut_Quarter":
                        if (TBCountOut_Quarter.Enabled == true)
                        {
                            BtnIncreaseOut_Quarter.Enabled = true;
                            BtnDecreaseOut_Quarter.Enabled = true;
                            BtnIncreaseOut_Quarter.BackColor = System.Drawing.Color.DeepSkyBlue;
                            BtnDecreaseOut_Quarter.BackColor = System.Drawing.Color.LightCoral;
                            int CurCount = Convert.ToInt32(TBCountOut_Quarter.Text);
                            if (CurCount <= MaxCountQuarter)
                            {
                                decimal UpdatedAmtOut = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                decimal UpdatedFinalAmt = Convert.ToDecimal(TBUpdatedAmt.Text);
                                var Val = Convert.ToDecimal(0.25);
                                for (int i = 0; i < CurCount; i++)
                                {
                                    UpdatedAmtOut += Val;
                                    UpdatedFinalAmt -= Val;
                                }
                                TBUpdationAmtOut.Text = UpdatedAmtOut.ToString();
                                TBUpdatedAmt.Text = UpdatedFinalAmt.ToString();
                                TBCountOut_Quarter.Enabled = false;
                            }
                            else
                            {
                                MessageBox.Show("You Can Not Select More then  " + CurrCounter + "  Because it is Max Quantity which can not be exceeed....");
                            }
                        }
                        else
                        {
                            BtnIncreaseOut_Quarter.Enabled = false;
                            BtnDecreaseOut_Quarter.Enabled = false;
                            BtnIncreaseOut_Quarter.BackColor = System.Drawing.Color.LightSkyBlue;
                            BtnDecreaseOut_Quarter.BackColor = System.Drawing.Color.LightPink;
                            int CurCount = Convert.ToInt32(TBCountOut_Quarter.Text);
                            decimal UpdatedAmtOut = Convert.ToDecimal(TBUpdationAmtOut.Text);
                            decimal UpdatedFinalAmt = Convert.ToDecimal(TBUpdatedAmt.Text);
                            var Val = Convert.ToDecimal(0.25);
                            for (int i = 0; i < CurCount; i++)
                            {
                                UpdatedAmtOut -= Val;
                                UpdatedFinalAmt += Val;
                            }
                            TBUpdationAmtOut.Text = UpdatedAmtOut.ToString();
                            TBUpdatedAmt.Text = UpdatedFinalAmt.ToString();
                            TBCountOut_Quarter.Text = "0";
                            TBCountOut_Quarter.Enabled = true;
                        }
                        break;
                    case "btnOut_Dime":
                        if (TBCountOut_Dime.Enabled == true)
                        {
                            BtnIncreaseOut_Dime.Enabled = true;
                            BtnDecreaseOut_Dime.Enabled = true;
                            BtnIncreaseOut_Dime.BackColor = System.Drawing.Color.DeepSkyBlue;
                            BtnDecreaseOut_Dime.BackColor = System.Drawing.Color.LightCoral;
                            int CurCount = Convert.ToInt32(TBCountOut_Dime.Text);
                            if (CurCount <= MaxCountDime)
                            {
                                decimal UpdatedAmtOut = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                decimal UpdatedFinalAmt = Convert.ToDecimal(TBUpdatedAmt.Text);
                                var Val = Convert.ToDecimal(0.1);
                                for (int i = 0; i < CurCount; i++)
                                {
                                    UpdatedAmtOut += Val;
                                    UpdatedFinalAmt -= Val;
                                }
                                TBUpdationAmtOut.Text = UpdatedAmtOut.ToString();
                                TBUpdatedAmt.Text = UpdatedFinalAmt.ToString();
                                TBCountOut_Dime.Enabled = false;
                            }
                            else
                            {
                                MessageBox.Show("You Can Not Select More then  " + CurrCounter + "  Because it is Max Quantity which can not be exceeed....");
                            }
                        }
                        else
                        {
                            BtnIncreaseOut_Dime.Enabled = false;
                            BtnDecreaseOut_Dime.Enabled = false;
                            BtnIncreaseOut_Dime.BackColor = System.Drawing.Color.LightSkyBlue;
                            BtnDecreaseOut_Dime.BackColor = System.Drawing.Color.LightPink;
                            int CurCount = Convert.ToInt32(TBCountOut_Dime.Text);
                            decimal UpdatedAmtOut = Convert.ToDecimal(TBUpdationAmtOut.Text);
                            decimal UpdatedFinalAmt = Convert.ToDecimal(TBUpdatedAmt.Text);
                            var Val = Convert.ToDecimal(0.1);
                            for (int i = 0; i < CurCount; i++)
                            {
                                UpdatedAmtOut -= Val;
                                UpdatedFinalAmt += Val;
                            }
                            TBUpdationAmtOut.Text = UpdatedAmtOut.ToString();
                            TBUpdatedAmt.Text = UpdatedFinalAmt.ToString();
                            TBCountOut_Dime.Text = "0";
                            TBCountOut_Dime.Enabled = true;
                        }
                        break;
                    case "btnOut_Nickel":
                        if (TBCountOut_Nickel.Enabled == true)
                        {
                            BtnIncreaseOut_Nickel.Enabled = true;
                            BtnDecreaseOut_Nickel.Enabled = true;
                            BtnIncreaseOut_Nickel.BackColor = System.Drawing.Color.DeepSkyBlue;
                            BtnDecreaseOut_Nickel.BackColor = System.Drawing.Color.LightCoral;
                            int CurCount = Convert.ToInt32(TBCountOut_Nickel.Text);
                            if (CurCount <= MaxCountNickel)
                            {
                                decimal UpdatedAmtOut = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                decimal UpdatedFinalAmt = Convert.ToDecimal(TBUpdatedAmt.Text);
                                var Val = Convert.ToDecimal(0.05);
                                for (int i = 0; i < CurCount; i++)
                                {
                                    UpdatedAmtOut += Val;
                                    UpdatedFinalAmt -= Val;
                                }
                                TBUpdationAmtOut.Text = UpdatedAmtOut.ToString();
                                TBUpdatedAmt.Text = UpdatedFinalAmt.ToString();
                                TBCountOut_Nickel.Enabled = false;
                            }
                            else
                            {
                                MessageBox.Show("You Can Not Select More then  " + CurrCounter + "  Because it is Max Quantity which can not be exceeed....");
                            }
                        }
                        else
                        {
                            BtnIncreaseOut_Nickel.Enabled = false;
                            BtnDecreaseOut_Nickel.Enabled = false;
                            BtnIncreaseOut_Nickel.BackColor = System.Drawing.Color.LightSkyBlue;
                            BtnDecreaseOut_Nickel.BackColor = System.Drawing.Color.LightPink;
                            int CurCount = Convert.ToInt32(TBCountOut_Nickel.Text);
                            decimal UpdatedAmtOut = Convert.ToDecimal(TBUpdationAmtOut.Text);
                            decimal UpdatedFinalAmt = Convert.ToDecimal(TBUpdatedAmt.Text);
                            var Val = Convert.ToDecimal(0.05);
                            for (int i = 0; i < CurCount; i++)
                            {
                                UpdatedAmtOut -= Val;
                                UpdatedFinalAmt += Val;
                            }
                            TBUpdationAmtOut.Text = UpdatedAmtOut.ToString();
                            TBUpdatedAmt.Text = UpdatedFinalAmt.ToString();
                            TBCountOut_Nickel.Text = "0";
                            TBCountOut_Nickel.Enabled = true;
                        }
                        break;
                    case "btnOut_Penny":
                        if (TBCountOut_Penny.Enabled == true)
                        {
                            BtnIncreaseOut_Penny.Enabled = true;
                            BtnDecreaseOut_Penny.Enabled = true;
                            BtnIncreaseOut_Penny.BackColor = System.Drawing.Color.DeepSkyBlue;
                            BtnDecreaseOut_Penny.BackColor = System.Drawing.Color.LightCoral;
                            int CurCount = Convert.ToInt32(TBCountOut_Penny.Text);
                            if (CurCount <= MaxCountPenny)
                            {
                                decimal UpdatedAmtOut = Convert.ToDecimal(TBUpdationAmtOut.Text);
                                decimal UpdatedFinalAmt = Convert.ToDecimal(TBUpdatedAmt.Text);
                                var Val = Convert.ToDecimal(0.01);
                                for (int i = 0; i < CurCount; i++)
                                {
                                    UpdatedAmtOut += Val;
                                    UpdatedFinalAmt -= Val;
                                }
                                TBUpdationAmtOut.Text = UpdatedAmtOut.ToString();
                                TBUpdatedAmt.Text = UpdatedFinalAmt.ToString();
                                TBCountOut_Penny.Enabled = false;
                            }
                            else
                            {
                                MessageBox.Show("You Can Not Select More then  " + CurrCounter + "  Because it is Max Quantity which can not be exceeed....");
                            }
                        }
                        else
                        {
                            BtnIncreaseOut_Penny.Enabled = false;
                            BtnDecreaseOut_Penny.Enabled = false;
                            BtnIncreaseOut_Penny.BackColor = System.Drawing.Color.LightSkyBlue;
                            BtnDecreaseOut_Penny.BackColor = System.Drawing.Color.LightPink;
                            int CurCount = Convert.ToInt32(TBCountOut_Penny.Text);
                            decimal UpdatedAmtOut = Convert.ToDecimal(TBUpdationAmtOut.Text);
                            decimal UpdatedFinalAmt = Convert.ToDecimal(TBUpdatedAmt.Text);
                            var Val = Convert.ToDecimal(0.01);
                            for (int i = 0; i < CurCount; i++)
                            {
                                UpdatedAmtOut -= Val;
                                UpdatedFinalAmt += Val;
                            }
                            TBUpdationAmtOut.Text = UpdatedAmtOut.ToString();
                            TBUpdatedAmt.Text = UpdatedFinalAmt.ToString();
                            TBCountOut_Penny.Text = "0";
                            TBCountOut_Penny.Enabled = true;
                        }
                        break;
                    default:
                        break;
                }

            }
            catch (Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }

        private void BtnSubmit_MouseEnter(object sender, EventArgs e)
        {
            BtnSubmit.BackColor = System.Drawing.Color.OrangeRed;
            BtnSubmit.ForeColor = System.Drawing.Color.White;
        }

        private void BtnSubmit_MouseLeave(object sender, EventArgs e)
        {
            BtnSubmit.BackColor = System.Drawing.Color.Transparent;
            BtnSubmit.ForeColor = System.Drawing.Color.OrangeRed;
        }

        private void BtnCancel_MouseEnter(object sender, EventArgs e)
        {
            BtnCancel.BackColor = System.Drawing.Color.OrangeRed;
            BtnCancel.ForeColor = System.Drawing.Color.White;
        }

        private void BtnCancel_MouseLeave(object sender, EventArgs e)
        {
            BtnCancel.BackColor = System.Drawing.Color.Transparent;
            BtnCancel.ForeColor = System.Drawing.Color.OrangeRed;
        }

        private void BtnInCount_Click(object sender, EventArgs e)
        {
            BtnInCount.BackColor = System.Drawing.Color.OrangeRed;
            BtnInCount.ForeColor = System.Drawing.Color.White;
            BtnOutCount.BackColor = System.Drawing.Color.Transparent;
            BtnOutCount.ForeColor = System.Drawing.Color.OrangeRed;
            PnlIn.Visible = true;
            PnlOut.Visible = false;
        }

        private void BtnOutCount_Click(object sender, EventArgs e)
        {
            BtnOutCount.BackColor = System.Drawing.Color.OrangeRed;
            BtnOutCount.ForeColor = System.Drawing.Color.White;
            BtnInCount.BackColor = System.Drawing.Color.Transparent;
            BtnInCount.ForeColor = System.Drawing.Color.OrangeRed;
            PnlIn.Visible = false;
            PnlOut.Visible = true;
            PnlOut.Location = new System.Drawing.Point(13, 87);
        }

        private void BtnSubmit_Click(object sender, EventArgs e)
        {
            if (TBUpdationReason.Text.Trim() != "")
            {
                try
                {
                    InsertReserveUpdation();
                }
                catch (Exception)
                {
                    return;
                }
                ResetInCounter();
                ResetOutCounter();
                ResetBasicDatas();
                ((Form)this.TopLevelControl).Close();
            }
            else
                MessageBox.Show("Reason Compulsary.....");
        }
#endif

        private static string SqlText(string value)
        {
            return value == null ? value : value.Replace("'", "''");
        }

        private void InsertReserveUpdation()
        {
            try
            {
                var date = System.DateTime.Now.ToString("MM/dd/yyyy");
                var time = System.DateTime.Now.ToString("HH:mm:ss");
                var sql = "INSERT INTO ReserveAmtUpdate (Date,Time,EmpID,CountIn100,CountIn50,CountIn20,CountIn10,CountIn5,CountIn1,\r\n                                CountInQuarter,CountInDime,CountInNickel,CountInPenny,CountOut100,CountOut50,CountOut20,CountOut10,CountOut5,\r\n                                CountOut1,CountOutQuarter,CountOutDime,CountOutNickel,CountOutPenny,TotalIn,TotalOut,FinalAmt,UpdationReason,Status) \r\n                                VALUES ('" + date + "','" + time + "','" + SessionVariables.EmpID + "','" + SqlText(TBCount_100.Text) + "','" + SqlText(TBCount_50.Text) + "','" + SqlText(TBCount_20.Text) + "','" + SqlText(TBCount_10.Text) + "','" + SqlText(TBCount_5.Text) + "','" + SqlText(TBCount_1.Text) + "','" + SqlText(TBCount_Quarter.Text) + "','" + SqlText(TBCount_Dime.Text) + "','" + SqlText(TBCount_Nickle.Text) + "','" + SqlText(TBCount_Penny.Text) + "','" + SqlText(TBCountOut_100.Text) + "','" + SqlText(TBCountOut_50.Text) + "','" + SqlText(TBCountOut_20.Text) + "','" + SqlText(TBCountOut_10.Text) + "','" + SqlText(TBCountOut_5.Text) + "','" + SqlText(TBCountOut_1.Text) + "','" + SqlText(TBCountOut_Quarter.Text) + "','" + SqlText(TBCountOut_Dime.Text) + "','" + SqlText(TBCountOut_Nickel.Text) + "','" + SqlText(TBCountOut_Penny.Text) + "','" + SqlText(TBUpdationAmtIn.Text) + "','" + SqlText(TBUpdationAmtOut.Text) + "','" + SqlText(TBUpdatedAmt.Text) + "','" + SqlText(TBUpdationReason.Text) + "','" + true + "')";
                int rowsAffected = SQLCEHelper.InsertRecord(sql);
                if (rowsAffected > 0)
                {
                    int val = UpdateReserveAmount();
                    if (val > 0)
                        MessageBox.Show("Updation Record Successfully Saved And Reserve Amount Update Successfully.....");
                    else
                        MessageBox.Show("Updation Record Successfully Saved But Reserve Amount Not Update Successfully.....");
                }
                else
                    MessageBox.Show("Problem in Updating Reserve Amount.....");
            }
            catch (Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
                throw;
            }
        }
    }
}
