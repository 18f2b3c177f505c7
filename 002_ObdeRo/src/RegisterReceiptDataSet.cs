using System;
using System.Data;

namespace ObdeRo
{
    /// <summary>
    /// Typed data set of the register, X and Z receipts. Callers read its tables both by name and
    /// by position (Tables[2], [3], [4], [5], [6], [10], [11]) and add rows by column position, so
    /// the order of the tables and of their columns must stay as it is. Tables 0, 1, 7, 8 and 9
    /// are read by no caller and only keep the positions.
    /// </summary>
    [Serializable]
    [System.ComponentModel.DesignerCategory("code")]
    public class RegisterReceiptDataSet : DataSet
    {
        public RegisterReceiptDataSet()
        {
            DataSetName = "RegisterReceiptDataSet";
            AddTable("Unused0");
            AddTable("Unused1");
            AddTable("DTREGISTER", "Date", "Type", "Cashier",
                "HundredCount", "HundredAmt", "FiftyCount", "FiftyAmt", "TwentyCount", "TwentyAmt",
                "TenCount", "TenAmt", "FiveCount", "FiveAmt", "OneCount", "OneAmt",
                "HalfCount", "HalfAmt", "QuarterCount", "QuarterAmt", "DimeCount", "DimeAmt",
                "NickelCount", "NickelAmt", "PennyCount", "PennyAmt", "Amount", "Total");
            AddTable("CompanyDetails", "ImagePath", "CompanyName", "Address1", "Address2", "City",
                "State", "Phone", "Country", "ZipCode", "TIN");
            AddTable("XReport", "Register", "Shift", "OpenDate", "OpenEmp", "OpenAmt", "InvCount",
                "AmountIn", "SalesTotal", "AmountOut", "ReturnInvNo", "ReturnQty", "ReturnAmt", "Net",
                "TotalSalesValue", "Discount", "Refund", "Gross", "Adjustment", "Gratuity", "Tax",
                "GiftCard", "Cash", "Cheque", "Card", "Balance", "CashOut", "CashBalance", "CloseInvNo",
                "ReportDate");
            AddTable("ZReport", "Register", "Shift", "ReportDate", "OpenDT", "OpenEmp", "OpenAmt",
                "CloseDT", "CloseEmp", "InvCount", "AmountIn", "CashSales", "CashInDrawer", "Gross",
                "Tax", "SalesIncTax", "GiftCard", "Cash", "Cheque", "Card", "Coupon", "TotalTender",
                "Refund", "Gratuity", "Tips", "FOC", "Discount", "Return", "Round", "AmountOut",
                "ClosingBalance");
            AddTable("CateWiseSale", "Category", "Qty", "NetSale");
            AddTable("Unused7");
            AddTable("Unused8");
            AddTable("Unused9");
            DataTable zMaster = AddTable("NewZMaster");
            zMaster.Columns.Add("ReportDate", typeof(DateTime));
            AddTable("NewZReport", "ReportDate", "ReportTime", "StartDate", "EndDate", "Register",
                "Batch", "SBTCash", "SBTCheck", "SBTCoupon", "SBTCredit", "SBTDebit",
                "SBTCustChargeAcct", "SBTLayawayCashAdv", "SBTTotalSales", "OTAddToVendor",
                "OTAddCashToRegister", "OTPickUpFromRegister", "OTPaidOut", "OTChrgAcctCashRcvd",
                "OTChrgAcctCheckRcvd", "OTChrgAcctCreditRcvd", "OTChrgAcctDebitRcvd",
                "OTChrgAcctGiftCardRcvd", "OTDebitCashBack", "OTLottoMachineWinner",
                "OTLottoTicketWinner", "OTOpeningBalance", "OTNetCash", "OTCashOnHand");
        }

        private DataTable AddTable(string name, params string[] columns)
        {
            DataTable table = Tables.Add(name);
            foreach (string column in columns)
                table.Columns.Add(column, typeof(string));
            return table;
        }
    }
}
