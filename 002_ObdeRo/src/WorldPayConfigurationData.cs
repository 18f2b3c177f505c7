/*
 * Builds a payment-device settings object by reading the first row of the
 * PaymentSetting_DataCapWorldPay table through SQLCEHelper.GetDTRecord and copying each column
 * into a public field. When the query returns no rows, the constructor fills the fields with fixed
 * literal defaults instead. All of this happens in the constructor. Afterwards the fields are
 * plain mutable values that callers read or overwrite directly, with no reload or save.
 */
using System;
using System.Data;
using ObdeRo.App_Code;

/// <summary>
/// Each new instance runs its own query, so a change to the table is seen only by objects created
/// after it.
/// </summary>
public class WorldPayConfigurationData
{
    /// <summary>
    /// The constructor assigns neither this field nor MerchantId, so both keep their initializer
    /// values; the loaded merchant value goes into MerchantID, which differs from MerchantId only
    /// in letter case.
    /// </summary>
    public string NetEPayServer = "127.0.0.1";
    public string MerchantId = string.Empty;
    public string ComPort = string.Empty;
    public string IpPort = string.Empty;
    public string PinPadIpAddress = string.Empty;
    public int PinPadIpPort = 0;
    public string MACAddress = string.Empty;
    public string IPHostName = string.Empty;
    public string TranDeviceID = string.Empty;
    public string SecureDevice = string.Empty;
    public string UserID = string.Empty;
    public string AuthCode = string.Empty;
    public string MerchantID = string.Empty;
    public string OperatorID = string.Empty;
    public string TerminalID = string.Empty;
    public string UserTrace = string.Empty;
    public string Memo = string.Empty;
    public bool PromptGratuity = false;
    public bool PromptCashBack = false;
    public bool PromptForManualEntry = false;
    public bool AllowPartialAuth = false;
    public bool Override = false;
    public bool UseToken = false;
    public bool DemandCredit = false;
    public bool DemandDebit = false;
    public bool SuppressAmt = false;
    public bool CollectName = false;
    public bool PrintBlankTipLine = false;
    public decimal MaxCashBack = 0;

    public WorldPayConfigurationData()
    {
        // Every row is fetched, but only Rows[0] is read and any further rows are ignored.
        string strpayment = "SELECT * FROM PaymentSetting_DataCapWorldPay";
        DataTable dtPayment = SQLCEHelper.GetDTRecord(strpayment);
        // The branch depends only on the row count, so a present row with empty columns does not
        // fall back to the defaults below.
        if (dtPayment.Rows.Count > 0)
        {
            PinPadIpAddress = dtPayment.Rows[0]["PinPadIPAddress"].ToString();
            // A DBNull column becomes an empty string here; an empty or non-numeric port leaves
            // PinPadIpPort at 0.
            int.TryParse(dtPayment.Rows[0]["PinPadIPPort"].ToString(), out PinPadIpPort);
            MACAddress = dtPayment.Rows[0]["MACAddress"].ToString();
            IPHostName = dtPayment.Rows[0]["IPHostName"].ToString();
            IpPort = dtPayment.Rows[0]["IPPort"].ToString();
            ComPort = dtPayment.Rows[0]["ComPort"].ToString();
            TranDeviceID = dtPayment.Rows[0]["TranDeviceID"].ToString();
            SecureDevice = dtPayment.Rows[0]["SecureDevice"].ToString();
            UserID = dtPayment.Rows[0]["UserID"].ToString();
            AuthCode = dtPayment.Rows[0]["AuthCode"].ToString();
            MerchantID = dtPayment.Rows[0]["MerchantID"].ToString();
            OperatorID = dtPayment.Rows[0]["OperatorID"].ToString();
            TerminalID = dtPayment.Rows[0]["TerminalID"].ToString();
            UserTrace = dtPayment.Rows[0]["UserTrace"].ToString();
            Memo = dtPayment.Rows[0]["memo"].ToString();
            // Convert.ToBoolean on a string accepts only "True" or "False", in any case and with
            // surrounding spaces. A DBNull column becomes "", which throws FormatException and
            // makes the constructor fail.
            PromptGratuity = Convert.ToBoolean(dtPayment.Rows[0]["PromptGratuity"].ToString());
            PromptCashBack = Convert.ToBoolean(dtPayment.Rows[0]["PromptCashBack"].ToString());
            PromptForManualEntry = Convert.ToBoolean(dtPayment.Rows[0]["PromptForManualEntry"].ToString());
            AllowPartialAuth = Convert.ToBoolean(dtPayment.Rows[0]["AllowPartialAuth"].ToString());
            Override = Convert.ToBoolean(dtPayment.Rows[0]["Override"].ToString());
            UseToken = Convert.ToBoolean(dtPayment.Rows[0]["UseToken"].ToString());
            DemandCredit = Convert.ToBoolean(dtPayment.Rows[0]["DemandCredit"].ToString());
            DemandDebit = Convert.ToBoolean(dtPayment.Rows[0]["DemandDebit"].ToString());
            SuppressAmt = Convert.ToBoolean(dtPayment.Rows[0]["SuppressAmt"].ToString());
            CollectName = Convert.ToBoolean(dtPayment.Rows[0]["CollectName"].ToString());
            PrintBlankTipLine = Convert.ToBoolean(dtPayment.Rows[0]["PrintBlankTipLine"].ToString());
            // The column is turned into text and parsed back with the current culture; an empty or
            // DBNull value throws FormatException.
            MaxCashBack = Convert.ToDecimal(dtPayment.Rows[0]["MaxCashBack"].ToString());
        }
        else
        {
            // These literal fallback values are not read from any source, and the pin pad port is
            // assigned directly as an int rather than parsed.
            PinPadIpAddress = "192.168.1.120";
            PinPadIpPort = 12000;
            MACAddress = "";
            IPHostName = "127.0.0.1";
            IpPort = "9000";
            ComPort = "COM1";
            TranDeviceID = "YOUR_TRAN_DEVICE_ID";
            SecureDevice = "CloudEMV1";
            UserID = "DemoTestUser";
            AuthCode = "YOUR_AUTH_CODE";
            MerchantID = "YOUR_MERCHANT_ID";
            OperatorID = "test";
            TerminalID = "001";
            UserTrace = "DEV";
            Memo = "ObdeRo";
            // Setting the flags to false matches their field initializers, so the result is the
            // same as leaving them untouched.
            PromptGratuity = false;
            PromptCashBack = false;
            PromptForManualEntry = false;
            AllowPartialAuth = false;
            Override = false;
            UseToken = false;
            DemandCredit = false;
            DemandDebit = false;
            SuppressAmt = false;
            CollectName = false;
            PrintBlankTipLine = false;
            MaxCashBack = 0;
        }
    }
}
