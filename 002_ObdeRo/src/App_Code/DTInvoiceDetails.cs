/*
 * Keeps the invoice lines being built in one shared, process-wide table, TempDT, and does all work
 * on it through static methods, so CreateDTTable must run before any other call. Lines are keyed
 * by item ID and stored as ten text cells in column order ID, Name, Qty, UnitPrice, TotalPrice,
 * DisPer, DisValue, TaxPer, TaxValue, FinalPrice, which the string arrays passed in and returned
 * use as well. MinusDTTable and PlusDTTable change a line's quantity by one and recompute its
 * price, discount, tax and final amounts. Before adding, PlusDTTable checks stock in QuickStock
 * and drops the line when no stock is left. TotalDetails sums the lines for the bill.
 */
using System;
using System.Windows;
using System.Data;
using System.Data.SqlClient;
using ObdeRo.App_Code;
using Microsoft.Synchronization;
using Microsoft.Synchronization.Data;
using Microsoft.Synchronization.Data.SqlServerCe;
using Microsoft.Synchronization.Data.SqlServer;
using System.Security.Cryptography;


namespace ObdeRo.App_Code
{
public class DTInvoiceDetails
{

    /// <summary>
    /// Shared by every method here and by callers; it has no columns until CreateDTTable runs.
    /// </summary>
    public static DataTable TempDT = new DataTable();
    /// <summary>
    /// Ten slots, one per TempDT column; the methods below declare their own arrays of the same
    /// name and use those.
    /// </summary>
    public static string[] ItemArray = new string[10];
    /// <summary>
    /// Set by PlusDTTable to the item ID just before the out-of-stock dialog opens and reset to
    /// empty after the dialog closes.
    /// </summary>
    public static string OutOfStockItem = "";
    public static string OutOfStockItemEmpID = "";
      
    /// <summary>
    /// Replaces TempDT with a new table, so any earlier lines are discarded. The column-count check
    /// is always true on the fresh table. Every cell is text, so numbers are parsed with Convert
    /// when read and formatted with ToString when written back.
    /// </summary>
    public static void CreateDTTable()
    {
        TempDT = new DataTable();
        if (TempDT.Columns.Count == 0)
        {
            TempDT.Columns.Add("ID", typeof(string));
            TempDT.Columns.Add("Name", typeof(string));
            TempDT.Columns.Add("Qty", typeof(string));
            TempDT.Columns.Add("UnitPrice", typeof(string));
            TempDT.Columns.Add("TotalPrice", typeof(string));
            TempDT.Columns.Add("DisPer", typeof(string));
            TempDT.Columns.Add("DisValue", typeof(string));
            TempDT.Columns.Add("TaxPer", typeof(string));
            TempDT.Columns.Add("TaxValue", typeof(string));
            TempDT.Columns.Add("FinalPrice", typeof(string));
        }
    }

    /// <summary>
    /// The array needs at least ten entries in column order, or indexing throws; no check is made
    /// for an ID already in the table, so a second call with the same ID adds a duplicate line.
    /// </summary>
    public static void InsertDTTable(string[] ItemArray)
    {
        TempDT.Rows.Add(ItemArray[0], ItemArray[1], ItemArray[2], ItemArray[3]
                        , ItemArray[4], ItemArray[5], ItemArray[6], ItemArray[7]
                        , ItemArray[8], ItemArray[9]);
    }

    /// <summary>
    /// Scans from the last row to the first and overwrites the result on each match, so with
    /// duplicate IDs the earliest row wins. With no match every slot stays null; callers test slot
    /// 0 against the ID to see whether the line was found.
    /// </summary>
    public static string[] SelectDTTable(string ID)
    {
        string[] ItemArray = new string[10];
        for (int i = TempDT.Rows.Count - 1; i >= 0; i--)
        {
            DataRow row = TempDT.Rows[i];
            if (row[0].ToString() == ID)
            {
                ItemArray[0] = ID.ToString();
                ItemArray[1] = row["Name"].ToString();
                ItemArray[2] = row["Qty"].ToString();
                ItemArray[3] = row["UnitPrice"].ToString();
                ItemArray[4] = row["TotalPrice"].ToString();
                ItemArray[5] = row["DisPer"].ToString();
                ItemArray[6] = row["DisValue"].ToString();
                ItemArray[7] = row["TaxPer"].ToString();
                ItemArray[8] = row["TaxValue"].ToString();
                ItemArray[9] = row["FinalPrice"].ToString();
            }
        }
        return ItemArray;
    }

    /// <summary>
    /// Overwrites every row whose ID text equals RecordID written as a number, so an ID stored as
    /// "007" would not match 7. Slot 0 of the array is ignored and the ID is never changed.
    /// </summary>
    public static void UpdateDTTable(int RecordID, string[] ItemArray)
    {
        for (int i = TempDT.Rows.Count - 1; i >= 0; i--)
        {
            DataRow row = TempDT.Rows[i];
            if (row[0].ToString() == RecordID.ToString())
            {
                row["Name"] = ItemArray[1].ToString();
                row["Qty"] = ItemArray[2].ToString();
                row["UnitPrice"] = ItemArray[3].ToString();
                row["TotalPrice"] = ItemArray[4].ToString();
                row["DisPer"] = ItemArray[5].ToString();
                row["DisValue"] = ItemArray[6].ToString();
                row["TaxPer"] = ItemArray[7].ToString();
                row["TaxValue"] = ItemArray[8].ToString();
                row["FinalPrice"] = ItemArray[9].ToString();

            }
        }
    }

    /// <summary>
    /// Same as the integer overload but compares IDs as text. It updates all matching rows, not
    /// just the first.
    /// </summary>
    public static void UpdateDTTable(string ItemID, string[] ItemArray)
    {

        for (int i = TempDT.Rows.Count - 1; i >= 0; i--)
        {
            DataRow row = TempDT.Rows[i];
            if (row[0].ToString() == ItemID.ToString())
            {
                row["Name"] = ItemArray[1].ToString();
                row["Qty"] = ItemArray[2].ToString();
                row["UnitPrice"] = ItemArray[3].ToString();
                row["TotalPrice"] = ItemArray[4].ToString();
                row["DisPer"] = ItemArray[5].ToString();
                row["DisValue"] = ItemArray[6].ToString();
                row["TaxPer"] = ItemArray[7].ToString();
                row["TaxValue"] = ItemArray[8].ToString();
                row["FinalPrice"] = ItemArray[9].ToString();

            }
        }

    }

    /// <summary>
    /// Walks backward so that deleting a row cannot shift the rows not yet visited; AcceptChanges
    /// then removes any row left marked as deleted, so it no longer counts in TempDT.Rows.
    /// </summary>
    public static void DeletDTTable(string ID)
    {
        for (int i = TempDT.Rows.Count - 1; i >= 0; i--)
        {
            DataRow row = TempDT.Rows[i];
            if (row[0].ToString() == ID)
                row.Delete();
        }
        TempDT.AcceptChanges();
    }

    /// <summary>
    /// Lowers the line's quantity by one but never below one, then recomputes its amounts. Example
    /// without included tax: UnitPrice 50, Qty 3, DisPer 10, TaxPer 5 gives Qty 2, TotalPrice 100,
    /// DisValue 10, net 90, TaxValue 4.50, FinalPrice 94.50.
    /// </summary>
    public static void MinusDTTable(string ID)
    {
        string StatusCheck = "";
        string[] ItemArray = new string[10];
        string[] ItemArray2 = new string[10];
        decimal UnitPrice, FinPriceWoTax, TempQty, TotalPrice, DisPer, DisValue, PriceWoTaxWoDis, TaxPer, TaxValue, FinalPrice;
        for (int i = TempDT.Rows.Count - 1; i >= 0; i--)
        {
            DataRow row = TempDT.Rows[i];
            if (row[0].ToString() == ID)
            {

                // Quantity and discount rate come from this copy, while unit price, tax rate and
                // name are read from the row itself.
                ItemArray2 = SelectDTTable(ID);
                if (ItemArray2[0] == ID)
                {
                    ///////// Item TaxInclude Status Check

                    bool TaxIn = false;

                    // Single quotes in the ID are doubled so the value stays inside the SQL
                    // literal. If no Item row is found, the price is taken as excluding tax.
                    String StrSQLTax = "SELECT TaxInclude FROM Item WHERE ID='" + ID.Replace("'", "''") + "'";
                    DataTable dtTax = SQLCEHelper.GetDTRecord(StrSQLTax);
                    if (dtTax.Rows.Count > 0)
                        TaxIn = Convert.ToBoolean(dtTax.Rows[0]["TaxInclude"].ToString());

                    //////////

                    UnitPrice = Convert.ToDecimal(row["UnitPrice"]);
                    TaxPer = Convert.ToDecimal(row["TaxPer"]);
                    // For a tax-inclusive price this strips the tax out: TaxPer 25 and UnitPrice
                    // 125 give 100/125 × 125 = 100 as the pre-tax unit amount.
                    if (TaxIn) TempQty = 100 / (100 + TaxPer) * UnitPrice;
                    else TempQty = UnitPrice;

                    // A quantity of 1 or less is kept as it is, so the line is still recomputed
                    // but its quantity does not fall.
                    if (Convert.ToDecimal(ItemArray2[2]) > 1) FinPriceWoTax = Convert.ToDecimal(ItemArray2[2]) - Convert.ToDecimal(1); else FinPriceWoTax = Convert.ToDecimal(ItemArray2[2]);
                    TotalPrice = TempQty * FinPriceWoTax;
                    DisPer = Convert.ToDecimal(ItemArray2[5]);
                    // Discount is taken off the pre-tax total first; tax is then charged on the
                    // discounted amount.
                    DisValue = (TotalPrice * DisPer) / 100;
                    PriceWoTaxWoDis = TotalPrice - DisValue;
                    TaxValue = (PriceWoTaxWoDis * TaxPer) / 100;
                    FinalPrice = PriceWoTaxWoDis + TaxValue;
                    ItemArray[0] = ID;
                    ItemArray[1] = row["Name"].ToString();
                    // Quantity is written without the two-decimal format that the money fields
                    // use.
                    ItemArray[2] = FinPriceWoTax.ToString();
                    ItemArray[3] = UnitPrice.ToString("0.00");
                    ItemArray[4] = TotalPrice.ToString("0.00");
                    ItemArray[5] = DisPer.ToString("0.00");
                    ItemArray[6] = DisValue.ToString("0.00");
                    ItemArray[7] = TaxPer.ToString("0.00");
                    ItemArray[8] = TaxValue.ToString("0.00");
                    ItemArray[9] = FinalPrice.ToString("0.00");
                    // Writes the new values back to every row with this ID, including the row this
                    // loop is visiting.
                    UpdateDTTable(ItemArray[0], ItemArray);

                }

            }
        }
    }

    /// <summary>
    /// Raises the line's quantity by one after a stock check, with the same pricing steps as
    /// MinusDTTable.
    /// </summary>
    public static void PlusDTTable(string ID)
    {
        string StatusCheck = "";
        string[] ItemArray = new string[10];
        string[] ItemArray2 = new string[10];
        decimal UnitPrice, FinPriceWoTax, TempQty, TotalPrice, DisPer, DisValue, PriceWoTaxWoDis, TaxPer, TaxValue, FinalPrice;

        for (int i = TempDT.Rows.Count - 1; i >= 0; i--)
        {
            DataRow row = TempDT.Rows[i];
            if (row[0].ToString() == ID)
            {
                ItemArray2 = SelectDTTable(ID);
                if (ItemArray2[0] == ID)
                {
                    // LIKE with no wildcard added matches the item ID as text; only the first
                    // QuickStock row returned is used.
                    String StrSQLCheckItemStatus = "SELECT * FROM QuickStock WHERE ItemID LIKE '" + ID.Replace("'", "''") + "'";
                    DataTable dtChkIn = SQLCEHelper.GetDTRecord(StrSQLCheckItemStatus);
                    if (dtChkIn.Rows.Count > 0)
                    {

                        //////////Check for stock Out
                        #region stock out
                        if (Convert.ToDecimal(dtChkIn.Rows[0]["Quantity"].ToString()) <= 0)
                        {
                            OutOfStockItem = dtChkIn.Rows[0]["ItemID"].ToString();
                            // The dialog is modal, so OutOfStockItem is cleared only after the
                            // user closes it.
                            OutOfStockItemEmpID = SessionVariables.EmpID ;
                            //Stock throw away
                            DeletDTTable(OutOfStockItem);
                            OutOfStockItemPopUp popUp = new OutOfStockItemPopUp();
                            popUp.ShowDialog();
                            OutOfStockItem = "";
                        }
                        else if (Convert.ToDecimal(dtChkIn.Rows[0]["Quantity"].ToString()) == Convert.ToDecimal(ItemArray2[2]))
                        {
                            OutOfStockItem = dtChkIn.Rows[0]["ItemID"].ToString();
                            OutOfStockItemEmpID = SessionVariables.EmpID ;
                            //Stock throw away
                            DeletDTTable(OutOfStockItem);
                            OutOfStockItemPopUp popUp = new OutOfStockItemPopUp();
                            popUp.ShowDialog();
                            OutOfStockItem = "";
                        }
                        #endregion 
                        else
                        {
                            UnitPrice = Convert.ToDecimal(row["UnitPrice"]);
                            TaxPer = Convert.ToDecimal(row["TaxPer"]);

                            ///////// Item TaxInclude Status Check

                            bool TaxIn = false;

                            String StrSQLTax = "SELECT TaxInclude FROM Item WHERE ID='" + ID.Replace("'", "''") + "'";
                            DataTable dtTax = SQLCEHelper.GetDTRecord(StrSQLTax);
                            if (dtTax.Rows.Count > 0)
                                TaxIn = Convert.ToBoolean(dtTax.Rows[0]["TaxInclude"].ToString());

                            //////////

                            if (TaxIn)
                            {
                                TempQty = 100 / (100 + TaxPer) * UnitPrice;
                            }
                            else
                            {
                                TempQty = UnitPrice;
                            }

                            // Negative quantities are kept as they are; zero or more becomes one
                            // higher, e.g. 2 becomes 3 before the amounts are recomputed.
                            if (Convert.ToDecimal(ItemArray2[2]) >= 0) FinPriceWoTax = Convert.ToDecimal(ItemArray2[2]) + Convert.ToDecimal(1); else FinPriceWoTax = Convert.ToDecimal(ItemArray2[2]);
                            TotalPrice = TempQty * FinPriceWoTax;
                            DisPer = Convert.ToDecimal(ItemArray2[5]);
                            DisValue = (TotalPrice * DisPer) / 100;
                            PriceWoTaxWoDis = TotalPrice - DisValue;
                            TaxValue = (PriceWoTaxWoDis * TaxPer) / 100;
                            FinalPrice = PriceWoTaxWoDis + TaxValue;
                            ItemArray[0] = ID;
                            ItemArray[1] = row["Name"].ToString();
                            ItemArray[2] = FinPriceWoTax.ToString();
                            ItemArray[3] = UnitPrice.ToString("0.00");
                            ItemArray[4] = TotalPrice.ToString("0.00");
                            ItemArray[5] = DisPer.ToString("0.00");
                            ItemArray[6] = DisValue.ToString("0.00");
                            ItemArray[7] = TaxPer.ToString("0.00");
                            ItemArray[8] = TaxValue.ToString("0.00");
                            ItemArray[9] = FinalPrice.ToString("0.00");
                            UpdateDTTable(ItemArray[0], ItemArray);
                        }
                    }
                    else
                    {
                        // With no QuickStock row for the item, the line is left unchanged and only
                        // a warning is shown.
                        AlnorexGlobleMth.ShowAlertBox("Warning", "Item Stock Mismatch");
                    }
                }

            }
        }
    }

    public static String[] TotalDetails()
    {
        string[] TotalStatus = new string[5];

        double TotalQty = 0, TotalPrice = 0, TotalDis = 0, TotalTax = 0, TotalBillAmount = 0;

        for (int i = TempDT.Rows.Count - 1; i >= 0; i--)
        {
            TotalQty += Convert.ToDouble(TempDT.Rows[i][2]);
            TotalPrice += Convert.ToDouble(TempDT.Rows[i][4]);
            TotalDis += Convert.ToDouble(TempDT.Rows[i][6]);
            TotalTax += Convert.ToDouble(TempDT.Rows[i][8]);
            TotalBillAmount += Convert.ToDouble(TempDT.Rows[i][9]);
        }

        TotalStatus[0] = TotalQty.ToString();
        TotalStatus[1] = TotalPrice.ToString();
        TotalStatus[2] = TotalDis.ToString();
        TotalStatus[3] = TotalTax.ToString();
        TotalStatus[4] = TotalBillAmount.ToString();


        return TotalStatus;
    }
}
}
