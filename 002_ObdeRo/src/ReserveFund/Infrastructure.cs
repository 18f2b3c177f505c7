using System;
using System.Collections.Generic;
using System.Configuration;
using System.Data;
using System.Windows.Forms;
using ObdeRo.App_Code;
using ObdeRo.Core;

namespace ObdeRo.Infrastructure
{
    /// <summary>
    /// The reserve fund total.
    /// </summary>
    public class CashDenomination
    {
        /// <summary>
        /// ReserveAmt.CurrAmt in whole units, as the reserve fund screen shows it.
        /// </summary>
        public static int GetTotalCashDenomination()
        {
            return Convert.ToInt32(ReserveData.Balance());
        }
    }

    /// <summary>
    /// Sums and keeps the counted notes and coins of the reserve fund screen.
    /// </summary>
    public class CashDenominationReserveAmt
    {
        readonly Dictionary<string, int> insideCounts = new Dictionary<string, int>();

        /// <summary>
        /// Count × face value over the ten boxes, given in the order 100, 50, 20, 10, 5, 1,
        /// quarter, dime, nickel, penny. An empty or non-numeric box counts as 0.
        /// </summary>
        public string AddAmountToTB(params TextBox[] boxes)
        {
            decimal total = 0;
            for (int i = 0; i < boxes.Length && i < CashInHand.Values.Length; i++)
            {
                int count;
                int.TryParse(boxes[i].Text, out count);
                total += count * CashInHand.Values[i];
            }
            return total.ToString();
        }

        /// <summary>
        /// Keeps the count entered for one denomination box.
        /// </summary>
        public void HiddenInsideCashRecord(TextBox box, int count)
        {
            insideCounts[box.Name] = count;
        }
    }

    /// <summary>
    /// Settings of the reserve fund screen (App.config appSettings).
    /// </summary>
    public static class AppSetting
    {
        /// <summary>
        /// "IsAllowInOut": true makes the fund alternate between adding and withdrawing.
        /// </summary>
        public static bool IsAllowInOut = ReadFlag("IsAllowInOut");

        static bool ReadFlag(string key)
        {
            bool value;
            bool.TryParse(ConfigurationManager.AppSettings[key], out value);
            return value;
        }
    }

    /// <summary>
    /// Today's reserve fund changes.
    /// </summary>
    public static class AuditReserveReport
    {
        public static DataTable ReadResTranToday()
        {
            return InvDetails.GetCeTable("SELECT * FROM ReserveAmtUpdate WHERE Date=@p0 ORDER BY ID", DateTime.Now.ToString("MM/dd/yyyy"));
        }
    }
}
