/*
 * Sends credit transaction XML to a payment endpoint over HTTP, and loads the pin pad and gateway
 * settings. ProcessHTTPPostCreditTransaction builds a Basic authorization header from the UserID
 * and AuthCode of the configuration it is given. It then posts the XML to the URL in the
 * WorldPayUrl app setting and returns the response body. WorldPayActiveXConfigurationData fills
 * its fields in its constructor from the first row of PaymentSetting_WorldPayActiveX, or from
 * built-in values when that table is empty.
 */
using System;
using System.Data;
using System.Text;
using System.Net;
using System.IO;

public class WorldPayProcess
{
    public WorldPayProcess()
    {
    }

    public static string ProcessHTTPPostCreditTransaction(string RequestXML, WorldPayConfigurationData configData, bool testmode = false)
    {
        string authorization = string.Empty;

        object objreturn = new object();

        //Build Authentication Header
        Byte[] usernamepassbyte = System.Text.Encoding.ASCII.GetBytes(configData.UserID + ":" + configData.AuthCode);
        // The header value is Base64 of the ASCII bytes of UserID:AuthCode; for example "u" and
        // "p" give "u:p", which encodes as "dTpw".
        authorization = System.Convert.ToBase64String(usernamepassbyte);

        HttpWebRequest req = (HttpWebRequest)WebRequest.Create(System.Configuration.ConfigurationManager.AppSettings["WorldPayUrl"]);
        byte[] bytes = System.Text.Encoding.ASCII.GetBytes(RequestXML);

        //Set http properties for transaction
        req.ContentType = "text/xml; encoding='utf-8'";
        req.Headers.Add("Authorization", "Basic " + authorization);
        // ContentLength is the ASCII byte count, one byte per character, and must be set before
        // GetRequestStream; the write below sends exactly that many bytes.
        req.ContentLength = bytes.Length;
        req.Method = "POST";

        //Process Request
        Stream requestStream = req.GetRequestStream();
        requestStream.Write(bytes, 0, bytes.Length);
        requestStream.Close();

        //Process Response
        using (HttpWebResponse res = (HttpWebResponse)req.GetResponse())
        if (res.StatusCode == HttpStatusCode.OK)
        {
            // Only a 200 OK returns the body. HttpWebRequest raises a WebException for error
            // statuses, and since nothing here catches it, the caller gets the exception rather
            // than null.
            Stream resStream = res.GetResponseStream();
            string tempString = new StreamReader(resStream).ReadToEnd();

            string returnres = tempString.ToString();

            return returnres;

        }
        else
        {
            return null;
        }

    }
}

public class WorldPayActiveXConfigurationData
{
    //Server Properties
    public string NetEPayServer = "127.0.0.1";
    public string MerchantId = string.Empty;
    public string ComPort = string.Empty;
    public string IpPort = string.Empty;

    //Pin Pad Config Properties
    public string PinPadIpAddress = string.Empty;
    public int PinPadIpPort;
    public string IPHostName = string.Empty;
    public string SecureDevice = string.Empty;

    //Gateway Properties
    public string UserID = string.Empty;
    public string AuthCode = string.Empty;
    public string MerchantID = string.Empty;
    public string OperatorID = string.Empty;
    public string TerminalID = string.Empty;
    public string UserTrace = string.Empty;
    public string Memo = string.Empty;

    //EMV Behaviors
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


    public WorldPayActiveXConfigurationData()
    {
        string Query = "SELECT * FROM PaymentSetting_WorldPayActiveX";
        DataTable dt = ObdeRo.App_Code.SQLCEHelper.GetDTRecord(Query);

        if (dt.Rows.Count > 0)
        {
            PinPadIpAddress = dt.Rows[0]["PinPadIPAddress"].ToString();
            // ToString turns DBNull into an empty string, so a missing port becomes 0, while a
            // value such as "12000" becomes 12000.
            PinPadIpPort = (dt.Rows[0]["PinPadIPPort"].ToString() == "" || dt.Rows[0]["PinPadIPPort"] == null) ? 0 : Convert.ToInt32(dt.Rows[0]["PinPadIPPort"].ToString().ToString());
            IPHostName = dt.Rows[0]["IPHostName"].ToString();
            IpPort = dt.Rows[0]["IPPort"].ToString();
            ComPort = dt.Rows[0]["ComPort"].ToString();
            SecureDevice = dt.Rows[0]["SecureDevice"].ToString();
            UserID = dt.Rows[0]["UserID"].ToString();
            AuthCode = dt.Rows[0]["AuthCode"].ToString();
            // The chained assignment copies the merchant value into both MerchantID and
            // MerchantId. The empty-table branch sets only MerchantID, leaving MerchantId empty,
            // and NetEPayServer keeps its initializer in both branches.
            MerchantID = MerchantId = dt.Rows[0]["MerchantID"].ToString();
            OperatorID = dt.Rows[0]["OperatorID"].ToString();
            TerminalID = dt.Rows[0]["TerminalID"].ToString();
            UserTrace = dt.Rows[0]["UserTrace"].ToString();
            Memo = dt.Rows[0]["memo"].ToString();
            // Convert.ToBoolean on a string accepts only "True" or "False" in any letter case. An
            // empty or other value throws FormatException, which the constructor does not catch.
            PromptGratuity = Convert.ToBoolean(dt.Rows[0]["PromptGratuity"].ToString());
            PromptCashBack = Convert.ToBoolean(dt.Rows[0]["PromptCashBack"].ToString());
            PromptForManualEntry = Convert.ToBoolean(dt.Rows[0]["PromptForManualEntry"].ToString());
            AllowPartialAuth = Convert.ToBoolean(dt.Rows[0]["AllowPartialAuth"].ToString());
            Override = Convert.ToBoolean(dt.Rows[0]["Override"].ToString());
            UseToken = Convert.ToBoolean(dt.Rows[0]["UseToken"].ToString());
            DemandCredit = Convert.ToBoolean(dt.Rows[0]["DemandCredit"].ToString());
            DemandDebit = Convert.ToBoolean(dt.Rows[0]["DemandDebit"].ToString());
            SuppressAmt = Convert.ToBoolean(dt.Rows[0]["SuppressAmt"].ToString());
            CollectName = Convert.ToBoolean(dt.Rows[0]["CollectName"].ToString());
            PrintBlankTipLine = Convert.ToBoolean(dt.Rows[0]["PrintBlankTipLine"].ToString());
            // Convert.ToDecimal parses the text with the current culture's number format.
            MaxCashBack = Convert.ToDecimal(dt.Rows[0]["MaxCashBack"].ToString());
        }
        else
        {
            // These values apply only when the settings table has no rows; all EMV prompts are
            // then off and MaxCashBack is 0.
            PinPadIpAddress = "192.168.1.22";
            PinPadIpPort =12000;
            IPHostName="127.0.0.1";
            IpPort = "9000";
            ComPort = "COM1";
            SecureDevice = "EMV_ISMP4_MERCURY";
            UserID = "YOUR_USER_ID";
            AuthCode = "YOUR_AUTH_CODE";
            MerchantID = "YOUR_MERCHANT_ID";
            OperatorID = "test";
            TerminalID = "001";
            UserTrace = "DEV";
            Memo = "ObdeRo";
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
