/*
 * Records cash counted into and out of a reserve, a safe or the register, one denomination at a
 * time, and resets the form between entries. Each mode button sets InOutMode and calls
 * ResetBasicDatas, which zeroes both count panels and loads the current amount for that mode into
 * TBPreAmt and TBUpdatedAmt. InsertEmpInOutDetails then reads the same text boxes to write one log
 * row. Depending on the mode, it either recalculates the balance row through UpdateReserveAmount
 * or UpdateSafeAmount, or adds the in and out totals to the employee and shift registers. Every
 * query is built as text with user text passed through SqlText, and dates are stored as MM/dd/yyyy
 * strings, so date lookups match only that exact text.
 */
using ObdeRo.App_Code;
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace ObdeRo
{
    public partial class CashInOut : Form
    {
        /// <summary>
        /// Records one cash movement for the current InOutMode. The log row is inserted first, then
        /// the balance it belongs to is updated. Any exception, including an unparsable count in
        /// the balance update, ends up in the catch, which shows a message, even after the insert
        /// has already been saved.
        /// </summary>
        private void InsertEmpInOutDetails()
        {
            try
            {
                // Date and time are stored as separate strings. The MM/dd/yyyy form must match the
                // text that the register updates and ResetBasicDatas compare against in their
                // WHERE clauses.
                string dt = DateTime.Now.ToString("MM/dd/yyyy");
                string tm = DateTime.Now.ToString("HH:mm:ss");
                string qry = "";
                int InRes, UpdateRes;

                // Only the mode strings in the case labels do anything; any other InOutMode value
                // passes through the switch with no insert and no message.
                switch (InOutMode)
                {
                    case "Reserve":
                        {
                            // The three inserts differ only in table name. The 28 values follow
                            // the column list in order: date, time, employee, ten in-counts, ten
                            // out-counts, the in, out and final totals, the reason, and Status,
                            // where the bool true is concatenated as the text True. The reason is
                            // escaped inline with the same quote doubling that SqlText does, but
                            // without its null guard.
                            qry = @"INSERT INTO ReserveAmtInOut (Date,Time,EmpID,CountIn100,CountIn50,CountIn20,CountIn10,CountIn5,CountIn1,
                                CountInQuarter,CountInDime,CountInNickel,CountInPenny,CountOut100,CountOut50,CountOut20,CountOut10,CountOut5,
                                CountOut1,CountOutQuarter,CountOutDime,CountOutNickel,CountOutPenny,TotalIn,TotalOut,FinalAmt,InOutReason,Status) 
                                VALUES ('" + dt + "','" + tm + "','" + SessionVariables.EmpID + @"',
                                '" + SqlText(TBCount_100.Text) + "','" + SqlText(TBCount_50.Text) + "','" + SqlText(TBCount_20.Text) + "','" + SqlText(TBCount_10.Text) +
                                                "','" + SqlText(TBCount_5.Text) + "','" + SqlText(TBCount_1.Text) + "','" + SqlText(TBCount_Quarter.Text) + "','" + SqlText(TBCount_Dime.Text) +
                                                "','" + SqlText(TBCount_Nickle.Text) + "','" + SqlText(TBCount_Penny.Text) + "','" + SqlText(TBCountOut_100.Text) + "','" + SqlText(TBCountOut_50.Text) +
                                                "','" + SqlText(TBCountOut_20.Text) + "','" + SqlText(TBCountOut_10.Text) + "','" + SqlText(TBCountOut_5.Text) + "','" + SqlText(TBCountOut_1.Text) +
                                                "','" + SqlText(TBCountOut_Quarter.Text) + "','" + SqlText(TBCountOut_Dime.Text) + "','" + SqlText(TBCountOut_Nickel.Text) +
                                                "','" + SqlText(TBCountOut_Penny.Text) + "','" + SqlText(TBUpdationAmtIn.Text) + "','" + SqlText(TBUpdationAmtOut.Text) + "','" + SqlText(TBUpdatedAmt.Text) +
                                                "','" + TBReason.Text.Replace("'", "''") + "','" + true + "')";
                            
                            // The balance update runs only when the insert reports at least one
                            // affected row, so the log row exists before the balance changes; if
                            // the update then fails or throws, the log row stays saved.
                            InRes = SQLCEHelper.InsertRecord(qry);
                            if (InRes > 0)
                            {
                                // UpdateReserveAmount takes the highest ID in ReserveAmtInOut as
                                // LastInOutCount, which is why it is called only after this insert
                                // has succeeded.
                                UpdateRes = UpdateReserveAmount();
                                if (UpdateRes > 0)
                                {
                                    MessageBox.Show("Updation Record Successfully Saved And Reserve Amount Update Successfully.....");
                                }
                                else { MessageBox.Show("Updation Record Successfully Saved But Reserve Amount Not Update Successfully....."); }
                            }
                            else
                            {
                                // Reached when the insert affected no rows, so neither the log nor
                                // the balance was changed.
                                MessageBox.Show("Problem in Updating Reserve Amount.....");
                            }
                            break;
                        }
                    case "Safe":
                        {
                            // Same column list and value order as the Reserve insert, written to
                            // SafeAmtInOut instead.
                            qry = @"INSERT INTO SafeAmtInOut (Date,Time,EmpID,CountIn100,CountIn50,CountIn20,CountIn10,CountIn5,CountIn1,
                                CountInQuarter,CountInDime,CountInNickel,CountInPenny,CountOut100,CountOut50,CountOut20,CountOut10,CountOut5,
                                CountOut1,CountOutQuarter,CountOutDime,CountOutNickel,CountOutPenny,TotalIn,TotalOut,FinalAmt,InOutReason,Status) 
                                VALUES ('" + dt + "','" + tm + "','" + SessionVariables.EmpID + @"',
                                '" + SqlText(TBCount_100.Text) + "','" + SqlText(TBCount_50.Text) + "','" + SqlText(TBCount_20.Text) + "','" + SqlText(TBCount_10.Text) +
                                                "','" + SqlText(TBCount_5.Text) + "','" + SqlText(TBCount_1.Text) + "','" + SqlText(TBCount_Quarter.Text) + "','" + SqlText(TBCount_Dime.Text) +
                                                "','" + SqlText(TBCount_Nickle.Text) + "','" + SqlText(TBCount_Penny.Text) + "','" + SqlText(TBCountOut_100.Text) + "','" + SqlText(TBCountOut_50.Text) +
                                                "','" + SqlText(TBCountOut_20.Text) + "','" + SqlText(TBCountOut_10.Text) + "','" + SqlText(TBCountOut_5.Text) + "','" + SqlText(TBCountOut_1.Text) +
                                                "','" + SqlText(TBCountOut_Quarter.Text) + "','" + SqlText(TBCountOut_Dime.Text) + "','" + SqlText(TBCountOut_Nickel.Text) +
                                                "','" + SqlText(TBCountOut_Penny.Text) + "','" + SqlText(TBUpdationAmtIn.Text) + "','" + SqlText(TBUpdationAmtOut.Text) + "','" + SqlText(TBUpdatedAmt.Text) +
                                                "','" + TBReason.Text.Replace("'", "''") + "','" + true + "')";

                            // Same order as the Reserve case: the log row first, then
                            // UpdateSafeAmount, which reads the highest ID from SafeAmtInOut and
                            // so needs this row to exist already.
                            InRes = SQLCEHelper.InsertRecord(qry);
                            if (InRes > 0)
                            {
                                int SafeUpdateRes = UpdateSafeAmount();
                                if (SafeUpdateRes > 0)
                                {
                                    MessageBox.Show("Updation Record Successfully Saved And Safe Amount Update Successfully.....");
                                }
                                else { MessageBox.Show("Updation Record Successfully Saved But Safe Amount Not Update Successfully....."); }
                            }
                            else
                            {
                                MessageBox.Show("Problem in Updating Safe Amount.....");
                            }
                            break;
                        }
                    // Both register modes share this branch and the DirectInOut table; nothing
                    // below tells them apart, and neither touches a per-denomination balance row.
                    case "Register":
                    case "SelfRegister":
                        {
                            qry = @"INSERT INTO DirectInOut (Date,Time,EmpID,CountIn100,CountIn50,CountIn20,CountIn10,CountIn5,CountIn1,
                                CountInQuarter,CountInDime,CountInNickel,CountInPenny,CountOut100,CountOut50,CountOut20,CountOut10,CountOut5,
                                CountOut1,CountOutQuarter,CountOutDime,CountOutNickel,CountOutPenny,TotalIn,TotalOut,FinalAmt,InOutReason,Status) 
                                VALUES ('" + dt + "','" + tm + "','" + SessionVariables.EmpID + @"',
                                '" + SqlText(TBCount_100.Text) + "','" + SqlText(TBCount_50.Text) + "','" + SqlText(TBCount_20.Text) + "','" + SqlText(TBCount_10.Text) +
                                "','" + SqlText(TBCount_5.Text) + "','" + SqlText(TBCount_1.Text) + "','" + SqlText(TBCount_Quarter.Text) + "','" + SqlText(TBCount_Dime.Text) +
                                "','" + SqlText(TBCount_Nickle.Text) + "','" + SqlText(TBCount_Penny.Text) + "','" + SqlText(TBCountOut_100.Text) + "','" + SqlText(TBCountOut_50.Text) +
                                "','" + SqlText(TBCountOut_20.Text) + "','" + SqlText(TBCountOut_10.Text) + "','" + SqlText(TBCountOut_5.Text) + "','" + SqlText(TBCountOut_1.Text) +
                                "','" + SqlText(TBCountOut_Quarter.Text) + "','" + SqlText(TBCountOut_Dime.Text) + "','" + SqlText(TBCountOut_Nickel.Text) +
                                "','" + SqlText(TBCountOut_Penny.Text) + "','" + SqlText(TBUpdationAmtIn.Text) + "','" + SqlText(TBUpdationAmtOut.Text) + "','" + SqlText(TBUpdatedAmt.Text) +
                                "','" + TBReason.Text.Replace("'", "''") + "','" + true + "')";
                            InRes = SQLCEHelper.InsertRecord(qry);
                            // Only a successful insert leads on to the two register updates; a
                            // failed insert skips them.
                            if (InRes > 0)
                            {
                                // The message is shown before the two updates below run, so it
                                // reports only on the insert.
                                MessageBox.Show("Direct In-Out Record Successfully Saved.....");

                                    // Adds the entered in and out totals to the EmployeeRegister
                                    // row for this employee whose Date text equals today's
                                    // MM/dd/yyyy string. When no such row exists, the update
                                    // matches nothing and no error is raised.
                                    string UpDBill = "UPDATE EmployeeRegister SET CashIn=CashIn+'" + SqlText(TBUpdationAmtIn.Text) + "',CashOut=CashOut+'" + SqlText(TBUpdationAmtOut.Text) + "' WHERE EmpID='" + SessionVariables.EmpID + "' AND Date='" + DateTime.Now.ToString("MM/dd/yyyy") + "'";
                                    int ress = SQLCEHelper.UpdateRecord(UpDBill);

                                    // Applies the same totals to every ShiftRegister row dated
                                    // today whose CloseStatus is the text False (false
                                    // concatenates as False). These are the same rows
                                    // ResetBasicDatas reads the drawer amount from.
                                    qry = "UPDATE ShiftRegister SET CashIn=CashIn+'" + SqlText(TBUpdationAmtIn.Text) + "',CashOut=CashOut+'" + SqlText(TBUpdationAmtOut.Text) + "' WHERE CloseStatus='" + false + "' AND Date='" + DateTime.Now.ToString("MM/dd/yyyy") + "'";
                                    int a = SQLCEHelper.UpdateRecord(qry);
                            }
                            else
                            {
                                MessageBox.Show("Problem in Saving Direct In-Out Record.....");
                            }
                            break;
                        }
                }
            }
            catch (Exception ex)
            {
                // ex.Message goes on its own line beneath the generic text, so the user sees the
                // underlying cause, such as a count that failed to parse.
                MessageBox.Show("Problem in Saving In-Out Record....." + Environment.NewLine + ex.Message);
            }
        }
        /// <summary>
        /// Rewrites the ReserveAmt balance from its stored per-denomination counts plus the counts
        /// typed in, minus those typed out, and returns the affected row count or 0. Every count
        /// text box is parsed again with Convert.ToInt32, so a blank or non-numeric count throws
        /// FormatException before the UPDATE runs. InsertEmpInOutDetails catches that exception.
        /// </summary>
        private int UpdateReserveAmount()
        {
            int UpdateRes = 0;
            string LastInOutCount = "";
            // Ordered by ID descending, so row 0 holds the highest ID, which goes into
            // LastInOutCount; an empty table leaves it as the empty string.
            string qry5 = "SELECT * FROM ReserveAmtInOut Order By ID DESC";
            DataTable dt1 = SQLCEHelper.GetDTRecord(qry5);
            if (dt1.Rows.Count > 0)
            {
                LastInOutCount = dt1.Rows[0]["ID"].ToString();
            }
            string qry6 = "SELECT * FROM ReserveAmt";
            // Only row 0 of ReserveAmt is read here, while the UPDATE below has no WHERE and
            // writes every row.
            DataTable dt2 = SQLCEHelper.GetDTRecord(qry6);
            int curr100, curr50, curr20, curr10, curr5, curr1, currquarter, currdime, currnickel, currpenny;
            int count100, count50, count20, count10, count5, count1, countquarter, countdime, countnickel, countpenny;
            int countout100, countout50, countout20, countout10, countout5, countout1, countoutquarter, countoutdime, countoutnickel, countoutpenny;
            int final100, final50, final20, final10, final5, final1, finalquarter, finaldime, finalnickel, finalpenny;
            // Each denomination follows final = current + in - out. For example, Curr20 = 5 with 3
            // twenties in and 2 out gives 5 + 3 - 2 = 6. The result is not held at zero or above,
            // so 1 + 0 - 3 is written as -2.
            if (dt2.Rows.Count > 0)
            {
                // The stored value goes through ToString first, so a DBNull column becomes the
                // empty string and Convert.ToInt32 throws FormatException.
                curr100 = Convert.ToInt32(dt2.Rows[0]["Curr100"].ToString());
                count100 = Convert.ToInt32(TBCount_100.Text);
                countout100 = Convert.ToInt32(TBCountOut_100.Text);
                final100 = curr100 + count100 - countout100;

                curr50 = Convert.ToInt32(dt2.Rows[0]["Curr50"].ToString());
                count50 = Convert.ToInt32(TBCount_50.Text);
                countout50 = Convert.ToInt32(TBCountOut_50.Text);
                final50 = curr50 + count50 - countout50;

                curr20 = Convert.ToInt32(dt2.Rows[0]["Curr20"].ToString());
                count20 = Convert.ToInt32(TBCount_20.Text);
                countout20 = Convert.ToInt32(TBCountOut_20.Text);
                final20 = curr20 + count20 - countout20;

                curr10 = Convert.ToInt32(dt2.Rows[0]["Curr10"].ToString());
                count10 = Convert.ToInt32(TBCount_10.Text);
                countout10 = Convert.ToInt32(TBCountOut_10.Text);
                final10 = curr10 + count10 - countout10;

                curr5 = Convert.ToInt32(dt2.Rows[0]["Curr5"].ToString());
                count5 = Convert.ToInt32(TBCount_5.Text);
                countout5 = Convert.ToInt32(TBCountOut_5.Text);
                final5 = curr5 + count5 - countout5;

                curr1 = Convert.ToInt32(dt2.Rows[0]["Curr1"].ToString());
                count1 = Convert.ToInt32(TBCount_1.Text);
                countout1 = Convert.ToInt32(TBCountOut_1.Text);
                final1 = curr1 + count1 - countout1;

                currquarter = Convert.ToInt32(dt2.Rows[0]["CurrQuarter"].ToString());
                countquarter = Convert.ToInt32(TBCount_Quarter.Text);
                countoutquarter = Convert.ToInt32(TBCountOut_Quarter.Text);
                finalquarter = currquarter + countquarter - countoutquarter;

                currdime = Convert.ToInt32(dt2.Rows[0]["CurrDime"].ToString());
                countdime = Convert.ToInt32(TBCount_Dime.Text);
                countoutdime = Convert.ToInt32(TBCountOut_Dime.Text);
                finaldime = currdime + countdime - countoutdime;

                currnickel = Convert.ToInt32(dt2.Rows[0]["CurrNickel"].ToString());
                countnickel = Convert.ToInt32(TBCount_Nickle.Text);
                countoutnickel = Convert.ToInt32(TBCountOut_Nickel.Text);
                finalnickel = currnickel + countnickel - countoutnickel;

                currpenny = Convert.ToInt32(dt2.Rows[0]["CurrPenny"].ToString());
                countpenny = Convert.ToInt32(TBCount_Penny.Text);
                countoutpenny = Convert.ToInt32(TBCountOut_Penny.Text);
                finalpenny = currpenny + countpenny - countoutpenny;
            }
            else
            {
                // With no ReserveAmt row, every current count is taken as 0, so each final is just
                // in minus out. The UPDATE below then matches no row, and the method returns 0.
                curr100 = 0;
                count100 = Convert.ToInt32(TBCount_100.Text);
                countout100 = Convert.ToInt32(TBCountOut_100.Text);
                final100 = curr100 + count100 - countout100;

                curr50 = 0;
                count50 = Convert.ToInt32(TBCount_50.Text);
                countout50 = Convert.ToInt32(TBCountOut_50.Text);
                final50 = curr50 + count50 - countout50;

                curr20 = 0;
                count20 = Convert.ToInt32(TBCount_20.Text);
                countout20 = Convert.ToInt32(TBCountOut_20.Text);
                final20 = curr20 + count20 - countout20;

                curr10 = 0;
                count10 = Convert.ToInt32(TBCount_10.Text);
                countout10 = Convert.ToInt32(TBCountOut_10.Text);
                final10 = curr10 + count10 - countout10;

                curr5 = 0;
                count5 = Convert.ToInt32(TBCount_5.Text);
                countout5 = Convert.ToInt32(TBCountOut_5.Text);
                final5 = curr5 + count5 - countout5;

                curr1 = 0;
                count1 = Convert.ToInt32(TBCount_1.Text);
                countout1 = Convert.ToInt32(TBCountOut_1.Text);
                final1 = curr1 + count1 - countout1;

                currquarter = 0;
                countquarter = Convert.ToInt32(TBCount_Quarter.Text);
                countoutquarter = Convert.ToInt32(TBCountOut_Quarter.Text);
                finalquarter = currquarter + countquarter - countoutquarter;

                currdime = 0;
                countdime = Convert.ToInt32(TBCount_Dime.Text);
                countoutdime = Convert.ToInt32(TBCountOut_Dime.Text);
                finaldime = currdime + countdime - countoutdime;

                currnickel = 0;
                countnickel = Convert.ToInt32(TBCount_Nickle.Text);
                countoutnickel = Convert.ToInt32(TBCountOut_Nickel.Text);
                finalnickel = currnickel + countnickel - countoutnickel;

                currpenny = 0;
                countpenny = Convert.ToInt32(TBCount_Penny.Text);
                countoutpenny = Convert.ToInt32(TBCountOut_Penny.Text);
                finalpenny = currpenny + countpenny - countoutpenny;
            }
            // CurrAmt is copied from TBUpdatedAmt rather than computed from the finals, so the
            // total and the denomination counts agree only when that text box matches the counts.
            // With no WHERE clause, every ReserveAmt row receives these values.
            string qry = @"UPDATE ReserveAmt SET CurrAmt='" + SqlText(TBUpdatedAmt.Text) + "', Curr100='" + final100 + "', Curr50='" + final50 + @"',Curr20='" + final20 +
                "',Curr10='" + final10 + "',Curr5='" + final5 + "',Curr1='" + final1 + "',CurrQuarter='" + finalquarter + "',CurrDime='" + finaldime +
                "',CurrNickel='" + finalnickel + "',CurrPenny='" + finalpenny + "'" +
                ",LastInOutBy='" + SessionVariables.EmpID + "',LastInOutCount='" + LastInOutCount + "'";

            // A positive row count is returned as is; zero or a negative result from UpdateRecord
            // is returned as 0, which InsertEmpInOutDetails reports as the balance not updated.
            int UpdRes = SQLCEHelper.UpdateRecord(qry);
            if (UpdRes > 0)
                UpdateRes = UpdRes;
            return UpdateRes;
        }

        /// <summary>
        /// Follows the same steps as UpdateReserveAmount against SafeAmtInOut and SafeAmt. It
        /// combines the first SafeAmt row's counts with the typed in and out counts, writes them
        /// with TBUpdatedAmt as CurrAmt, and returns the affected row count or 0.
        /// </summary>
        private int UpdateSafeAmount()
        {
            int UpdateRes = 0;
            string LastInOutCount = "";
            // Row 0 after the descending sort has the highest ID; that ID becomes LastInOutCount,
            // or stays empty if the table has no rows.
            string qry5 = "SELECT * FROM SafeAmtInOut Order By ID DESC";
            DataTable dt1 = SQLCEHelper.GetDTRecord(qry5);
            if (dt1.Rows.Count > 0)
            {
                LastInOutCount = dt1.Rows[0]["ID"].ToString();
            }
            string qry6 = "SELECT * FROM SafeAmt";
            DataTable dt2 = SQLCEHelper.GetDTRecord(qry6);
            int curr100, curr50, curr20, curr10, curr5, curr1, currquarter, currdime, currnickel, currpenny;
            int count100, count50, count20, count10, count5, count1, countquarter, countdime, countnickel, countpenny;
            int countout100, countout50, countout20, countout10, countout5, countout1, countoutquarter, countoutdime, countoutnickel, countoutpenny;
            int final100, final50, final20, final10, final5, final1, finalquarter, finaldime, finalnickel, finalpenny;
            // Per denomination final = current + in - out, e.g. CurrQuarter 10 with 4 in and 6 out
            // gives 8; a negative result is written unchanged.
            if (dt2.Rows.Count > 0)
            {
                curr100 = Convert.ToInt32(dt2.Rows[0]["Curr100"].ToString());
                count100 = Convert.ToInt32(TBCount_100.Text);
                countout100 = Convert.ToInt32(TBCountOut_100.Text);
                final100 = curr100 + count100 - countout100;

                curr50 = Convert.ToInt32(dt2.Rows[0]["Curr50"].ToString());
                count50 = Convert.ToInt32(TBCount_50.Text);
                countout50 = Convert.ToInt32(TBCountOut_50.Text);
                final50 = curr50 + count50 - countout50;

                curr20 = Convert.ToInt32(dt2.Rows[0]["Curr20"].ToString());
                count20 = Convert.ToInt32(TBCount_20.Text);
                countout20 = Convert.ToInt32(TBCountOut_20.Text);
                final20 = curr20 + count20 - countout20;

                curr10 = Convert.ToInt32(dt2.Rows[0]["Curr10"].ToString());
                count10 = Convert.ToInt32(TBCount_10.Text);
                countout10 = Convert.ToInt32(TBCountOut_10.Text);
                final10 = curr10 + count10 - countout10;

                curr5 = Convert.ToInt32(dt2.Rows[0]["Curr5"].ToString());
                count5 = Convert.ToInt32(TBCount_5.Text);
                countout5 = Convert.ToInt32(TBCountOut_5.Text);
                final5 = curr5 + count5 - countout5;

                curr1 = Convert.ToInt32(dt2.Rows[0]["Curr1"].ToString());
                count1 = Convert.ToInt32(TBCount_1.Text);
                countout1 = Convert.ToInt32(TBCountOut_1.Text);
                final1 = curr1 + count1 - countout1;

                currquarter = Convert.ToInt32(dt2.Rows[0]["CurrQuarter"].ToString());
                countquarter = Convert.ToInt32(TBCount_Quarter.Text);
                countoutquarter = Convert.ToInt32(TBCountOut_Quarter.Text);
                finalquarter = currquarter + countquarter - countoutquarter;

                currdime = Convert.ToInt32(dt2.Rows[0]["CurrDime"].ToString());
                countdime = Convert.ToInt32(TBCount_Dime.Text);
                countoutdime = Convert.ToInt32(TBCountOut_Dime.Text);
                finaldime = currdime + countdime - countoutdime;

                currnickel = Convert.ToInt32(dt2.Rows[0]["CurrNickel"].ToString());
                countnickel = Convert.ToInt32(TBCount_Nickle.Text);
                countoutnickel = Convert.ToInt32(TBCountOut_Nickel.Text);
                finalnickel = currnickel + countnickel - countoutnickel;

                currpenny = Convert.ToInt32(dt2.Rows[0]["CurrPenny"].ToString());
                countpenny = Convert.ToInt32(TBCount_Penny.Text);
                countoutpenny = Convert.ToInt32(TBCountOut_Penny.Text);
                finalpenny = currpenny + countpenny - countoutpenny;
            }
            else
            {
                // With an empty SafeAmt, the current counts are 0, and the UPDATE below affects no
                // row, so the method returns 0.
                curr100 = 0;
                count100 = Convert.ToInt32(TBCount_100.Text);
                countout100 = Convert.ToInt32(TBCountOut_100.Text);
                final100 = curr100 + count100 - countout100;

                curr50 = 0;
                count50 = Convert.ToInt32(TBCount_50.Text);
                countout50 = Convert.ToInt32(TBCountOut_50.Text);
                final50 = curr50 + count50 - countout50;

                curr20 = 0;
                count20 = Convert.ToInt32(TBCount_20.Text);
                countout20 = Convert.ToInt32(TBCountOut_20.Text);
                final20 = curr20 + count20 - countout20;

                curr10 = 0;
                count10 = Convert.ToInt32(TBCount_10.Text);
                countout10 = Convert.ToInt32(TBCountOut_10.Text);
                final10 = curr10 + count10 - countout10;

                curr5 = 0;
                count5 = Convert.ToInt32(TBCount_5.Text);
                countout5 = Convert.ToInt32(TBCountOut_5.Text);
                final5 = curr5 + count5 - countout5;

                curr1 = 0;
                count1 = Convert.ToInt32(TBCount_1.Text);
                countout1 = Convert.ToInt32(TBCountOut_1.Text);
                final1 = curr1 + count1 - countout1;

                currquarter = 0;
                countquarter = Convert.ToInt32(TBCount_Quarter.Text);
                countoutquarter = Convert.ToInt32(TBCountOut_Quarter.Text);
                finalquarter = currquarter + countquarter - countoutquarter;

                currdime = 0;
                countdime = Convert.ToInt32(TBCount_Dime.Text);
                countoutdime = Convert.ToInt32(TBCountOut_Dime.Text);
                finaldime = currdime + countdime - countoutdime;

                currnickel = 0;
                countnickel = Convert.ToInt32(TBCount_Nickle.Text);
                countoutnickel = Convert.ToInt32(TBCountOut_Nickel.Text);
                finalnickel = currnickel + countnickel - countoutnickel;

                currpenny = 0;
                countpenny = Convert.ToInt32(TBCount_Penny.Text);
                countoutpenny = Convert.ToInt32(TBCountOut_Penny.Text);
                finalpenny = currpenny + countpenny - countoutpenny;
            }
            // Has no WHERE clause, so every SafeAmt row is set to these values, with CurrAmt taken
            // from TBUpdatedAmt.
            string qry = @"UPDATE SafeAmt SET CurrAmt='" + SqlText(TBUpdatedAmt.Text) + "', Curr100='" + final100 + "', Curr50='" + final50 + @"',Curr20='" + final20 +
                "',Curr10='" + final10 + "',Curr5='" + final5 + "',Curr1='" + final1 + "',CurrQuarter='" + finalquarter + "',CurrDime='" + finaldime +
                "',CurrNickel='" + finalnickel + "',CurrPenny='" + finalpenny + "'" +
                ",LastInOutBy='" + SessionVariables.EmpID + "',LastInOutCount='" + LastInOutCount + "'";
            // Counts above zero pass through; anything else is returned as 0.
            int UpdRes = SQLCEHelper.UpdateRecord(qry);
            if (UpdRes > 0)
                UpdateRes = UpdRes;
            return UpdateRes;
        }
        /// <summary>
        /// Doubles each single quote so the text can sit inside a quoted SQL literal, e.g. it's
        /// becomes it''s; null becomes the empty string instead of throwing. The queries here use
        /// it for every text box value except the reason, which is escaped inline.
        /// </summary>
        private static string SqlText(string value)
        {
            return value == null ? "" : value.Replace("'", "''");
        }

        /// <summary>
        /// Clears both panels, then ResetBasicDatas clears them again and reloads the labels and
        /// amounts for the active InOutMode.
        /// </summary>
        private void BtnCancel_Click(object sender, EventArgs e)
        {
            ResetInCounter();
            ResetOutCounter();
            ResetBasicDatas();
        }

        /// <summary>
        /// Every in-count is set to the text "0" so the Convert.ToInt32 calls in the balance
        /// updates can parse a panel the user never edited.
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
            // The in total is reset along with the counts, so a new entry's TotalIn and the
            // register additions start from 0.
            TBUpdationAmtIn.Text = "0";
        }

        /// <summary>
        /// Mirrors ResetInCounter for the out panel, including its total, so every out field parses
        /// as 0 until edited.
        /// </summary>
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
        /// Returns the form to its starting state for the current InOutMode: it stamps who and
        /// when, selects the In panel, zeroes both counters, and loads the amount into TBPreAmt and
        /// TBUpdatedAmt. It also sets their visibility per mode. Each mode button calls it last, so
        /// this visibility wins over what the button set.
        /// </summary>
        private void ResetBasicDatas()
        {
            // EmpID is parsed with Convert.ToInt32 here, outside the try below, so a non-numeric
            // EmpID throws to the caller.
            LBLUpdateBy.Text = AlnorexGlobleMth.GetCashierName(Convert.ToInt32(SessionVariables.EmpID));
            LBLUpdateOn.Text = DateTime.Now.ToString("MM/dd/yyyy") + " , " + DateTime.Now.ToString("HH:mm:ss");
            // Styles the In button as selected and the Out button as unselected, to match PnlIn
            // being shown and PnlOut hidden below.
            BtnInCount.BackColor = Color.FromArgb(0, 141, 53);
            BtnInCount.ForeColor = Color.White;
            BtnOutCount.BackColor = Color.Transparent;
            BtnOutCount.ForeColor = Color.FromArgb(0, 141, 53);
            ResetInCounter();
            ResetOutCounter();
            PnlIn.Visible = true;
            PnlOut.Visible = false;
            // Only the database reads are inside this try; an exception is dropped without a
            // message, and the amount boxes keep whatever they held.
            try
            {
                switch (InOutMode)
                {
                    case "Reserve":
                        {
                            TBPreAmt.Visible = true;
                            TBUpdatedAmt.Visible = true;
                            // Only row 0 is read, and its CurrAmt text is shown unchanged as both
                            // the starting amount and the updated amount.
                            string qry = "SELECT * FROM ReserveAmt";
                            DataTable dt = SQLCEHelper.GetDTRecord(qry);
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
                            break;
                        }
                    case "Register":
                    case "SelfRegister":
                        {
                            TBPreAmt.Visible = true;
                            TBUpdatedAmt.Visible = true;
                            // LIKE with no wildcard compares the whole date string, and
                            // CloseStatus is compared to the text False, the same filter the shift
                            // update in InsertEmpInOutDetails uses.
                            string qry5 = @"SELECT * FROM ShiftRegister WHERE Date LIKE '" + DateTime.Now.ToString("MM/dd/yyyy") + "' AND CloseStatus='" + false + "'";
                            DataTable dtt = SQLCEHelper.GetDTRecord(qry5);
                            // With no open shift for today, the amount boxes are not written here,
                            // so they keep the values they held before this call.
                            if (dtt.Rows.Count > 0)
                            {
                                // Convert.ToDecimal parses with the current culture; an empty or
                                // unparsable value throws and ends in the silent catch below.
                                decimal Opening = Convert.ToDecimal(dtt.Rows[0]["Opening"].ToString());
                                decimal Billing = Convert.ToDecimal(dtt.Rows[0]["Billing"].ToString());
                                decimal CashIn = Convert.ToDecimal(dtt.Rows[0]["CashIn"].ToString());
                                decimal CashOut = Convert.ToDecimal(dtt.Rows[0]["CashOut"].ToString());

                                // Expected drawer cash. For example, opening 100 + billing 250.5 +
                                // in 20 - out 40 = 330.5, shown as "330.50" because the format
                                // keeps two decimal places.
                                decimal Drawer = Opening + Billing + CashIn - CashOut;

                                TBPreAmt.Text = Drawer.ToString("0.00");
                                TBUpdatedAmt.Text = Drawer.ToString("0.00");
                            }
                            break;
                        }
                    case "Safe":
                        {
                            // The amounts are loaded even though the boxes are then hidden.
                            // InsertEmpInOutDetails writes TBUpdatedAmt as FinalAmt, and
                            // UpdateSafeAmount writes it as CurrAmt.
                            string qry2 = "SELECT * FROM SafeAmt";
                            DataTable dt11 = SQLCEHelper.GetDTRecord(qry2);
                            if (dt11.Rows.Count > 0)
                            {
                                TBPreAmt.Text = dt11.Rows[0]["CurrAmt"].ToString();
                                TBUpdatedAmt.Text = dt11.Rows[0]["CurrAmt"].ToString();
                            }
                            else
                            {
                                TBPreAmt.Text = "0";
                                TBUpdatedAmt.Text = "0";
                            }
                            TBPreAmt.Visible = false;
                            TBUpdatedAmt.Visible = false;
                            break;
                        }
                }
            }
            catch (Exception ex) { }
        }

        /// <summary>
        /// Highlights this source, sets the other three unselected, sets InOutMode and reloads
        /// through ResetBasicDatas. The mode string must match a case label in both
        /// InsertEmpInOutDetails and ResetBasicDatas, or nothing is saved or loaded.
        /// </summary>
        private void BtnFromReserve_Click(object sender, EventArgs e)
        {
            BtnFromReserve.BackColor = Color.FromArgb(0, 141, 53);
            BtnFromReserve.ForeColor = Color.White;
            BtnFromRegister.BackColor = Color.Transparent;
            BtnFromRegister.ForeColor = Color.FromArgb(0, 141, 53);
            btnFromSelf.BackColor = Color.Transparent;
            btnFromSelf.ForeColor = Color.FromArgb(0, 141, 53);
            btnFromSafe.BackColor = Color.Transparent;
            btnFromSafe.ForeColor = Color.FromArgb(0, 141, 53);
            // label18 and TBPreAmt are shown here, and the Reserve case in ResetBasicDatas also
            // keeps both amount boxes visible.
            label18.Visible = true;
            TBPreAmt.Visible = true;
            InOutMode = "Reserve";
            ResetBasicDatas();
        }

        private void BtnFromRegister_Click(object sender, EventArgs e)
        {
            BtnFromRegister.BackColor = Color.FromArgb(0, 141, 53);
            BtnFromRegister.ForeColor = Color.White;
            BtnFromReserve.BackColor = Color.Transparent;
            BtnFromReserve.ForeColor = Color.FromArgb(0, 141, 53);
            btnFromSelf.BackColor = Color.Transparent;
            btnFromSelf.ForeColor = Color.FromArgb(0, 141, 53);
            btnFromSafe.BackColor = Color.Transparent;
            btnFromSafe.ForeColor = Color.FromArgb(0, 141, 53);
            // TBPreAmt is hidden here, but the Register case in ResetBasicDatas sets it visible
            // again right after, so only label18 ends up hidden.
            label18.Visible = false;
            TBPreAmt.Visible = false;
            InOutMode = "Register";
            ResetBasicDatas();
        }

        private void btnFromSelf_Click(object sender, EventArgs e)
        {
            btnFromSelf.BackColor = Color.FromArgb(0, 141, 53);
            btnFromSelf.ForeColor = Color.White;
            BtnFromRegister.BackColor = Color.Transparent;
            BtnFromRegister.ForeColor = Color.FromArgb(0, 141, 53);
            BtnFromReserve.BackColor = Color.Transparent;
            BtnFromReserve.ForeColor = Color.FromArgb(0, 141, 53);
            btnFromSafe.BackColor = Color.Transparent;
            btnFromSafe.ForeColor = Color.FromArgb(0, 141, 53);
            label18.Visible = false;
            TBPreAmt.Visible = false;
            // SelfRegister shares every case label with Register, so apart from the highlighted
            // button it behaves the same.
            InOutMode = "SelfRegister";
            ResetBasicDatas();
        }

        /// <summary>
        /// Unlike the other three handlers, this one leaves label18 as the last handler set it and
        /// leaves amount-box visibility to ResetBasicDatas, whose "Safe" case hides both boxes.
        /// </summary>
        private void btnFromSafe_Click(object sender, EventArgs e)
        {
            btnFromSafe.BackColor = Color.FromArgb(0, 141, 53);
            btnFromSafe.ForeColor = Color.White;
            BtnFromReserve.BackColor = Color.Transparent;
            BtnFromReserve.ForeColor = Color.FromArgb(0, 141, 53);
            BtnFromRegister.BackColor = Color.Transparent;
            BtnFromRegister.ForeColor = Color.FromArgb(0, 141, 53);
            btnFromSelf.BackColor = Color.Transparent;
            btnFromSelf.ForeColor = Color.FromArgb(0, 141, 53);
            // Back to the starting mode, as on Load.
            InOutMode = "Safe";
            // Loads SafeAmt's CurrAmt into the hidden amount boxes and zeroes both counters.
            ResetBasicDatas();
        }
    }
}
