// Stand-in for the PaymentEngine device SDK (card terminal plus its payment gateway).
// No terminal or gateway stands behind it: ProcessOutOfScope answers from the request itself
// (approved for its amount with a rising reference number and auth code; declined when the
// amount is not positive and no earlier transaction is referenced). No signature is captured.
using System.Globalization;
using System.Threading;

namespace PaymentEngine.xTransaction
{
    public class DeviceSettings
    {
        public string Device_Name;
        public int Device_Timeout;
        public string Device_COM_Port;
        public string Device_COM_Baud;
        public string Device_COM_Parity;
        public string Device_COM_DataBits;
        public string Device_IP_Address;
        public string Device_IP_Port;
    }

    public class Request
    {
        private static long lastRefNum = 100000000;

        public DeviceSettings Settings = new DeviceSettings();

        public string xCommand = "";
        public string xCardNum = "";
        public string xInvoice = "";
        public string xAuthCode = "";
        public string xDBA = "";
        public string xKey = "";
        public string xVersion = "";
        public string xSoftwareName = "";
        public string xSoftwareVersion = "";
        public decimal xAmount;
        public long xRefNum;

        public bool EnableDeviceInsertSwipeTap;
        public bool EnableTipPrompt;
        public bool EnableAmountConfirmationPrompt;
        public bool EnableCashback;
        public bool EnableDeviceKeyedEntry;
        public bool EnableDevicePin;
        public bool EnableDevicePrompt;
        public bool EnableDeviceSignature;
        public bool EnableSilentMode;

        public Response ProcessOutOfScope()
        {
            Response response = new Response();
            bool approved = xAmount > 0 || (xAmount == 0 && xRefNum != 0);
            if (!approved)
            {
                response.xResult = "D";
                response.xStatus = "Declined";
                response.xError = "Invalid amount";
                return response;
            }
            long refNum = Interlocked.Increment(ref lastRefNum);
            response.xResult = "A";
            response.xStatus = "Approved";
            response.xRefNum = refNum.ToString(CultureInfo.InvariantCulture);
            response.xAuthCode = (refNum % 1000000).ToString("000000", CultureInfo.InvariantCulture);
            response.xAuthAmount = xAmount.ToString("0.00", CultureInfo.InvariantCulture);
            if (!string.IsNullOrEmpty(xCardNum) && xCardNum.Length > 4)
                response.xMaskedCardNumber = new string('x', xCardNum.Length - 4) + xCardNum.Substring(xCardNum.Length - 4);
            return response;
        }

        /// <summary>No pad is attached, so no signature is read: an empty base64 string.</summary>
        public string GetSignature(string prompt)
        {
            return "";
        }

        public void Device_ShowWelcomeScreen()
        {
        }
    }

    public class Response
    {
        public string xResult = "";
        public string xStatus = "";
        public string xError = "";
        public string xRefNum = "";
        public string xAuthCode = "";
        public string xAuthAmount = "";
        public string xMaskedCardNumber = "";
        public string xCardType = "";
        public string xExp = "";
        public string xName = "";
    }
}
