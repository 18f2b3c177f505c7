/*
 * Builds gateway requests for card and EBT food-stamp operations. Each method creates a fresh
 * Request, fills merchant keys and prompt options through LoadStandardSettings, then connection
 * details through LoadDeviceSettings, then sets a command string and only the fields that command
 * uses. Most methods return the request unsent for the caller to process. The three food-stamp
 * methods send it with ProcessOutOfScope and return the response, and the signature,
 * welcome-screen and item methods return nothing. Every call queries the settings table twice,
 * once per loader. Anything set after the loaders, such as EnableDeviceInsertSwipeTap, overrides
 * the stored value, so that order must be kept.
 */
using System;


using ObdeRo.App_Code;

namespace ObdeRo.PI_BelviLix
{
    /// <summary>
    /// Has no state: every member is static and takes the two settings objects and the transaction
    /// data as arguments.
    /// </summary>
    class BelviLixRequest
    {

        //GATEWAY TRANSACTIONS

        public static PaymentEngine.xTransaction.Request Tran_Sale(BelviLixStandardSettings CKSS, BelviLixDeviceSettings CKDS , BelviLixTransactionData CKTD)
        {
            PaymentEngine.xTransaction.Request Request = new PaymentEngine.xTransaction.Request();
            CKSS.LoadStandardSettings(Request);
            // The "USB" argument matters only when the settings table is empty; otherwise the
            // stored DeviceType picks the COM or IP fields.
            CKDS.LoadDeviceSettings(Request, "USB");

            Request.xCommand = "cc:sale";
            // Convert.ToDecimal parses with the current culture. A null Amount gives 0, while an
            // empty or non-numeric one throws FormatException before anything is returned.
            Request.xAmount = Convert.ToDecimal(CKTD.Amount);
           
            return Request;
        }

        public static PaymentEngine.xTransaction.Request Tran_SaleInScope(BelviLixStandardSettings CKSS, BelviLixDeviceSettings CKDS, BelviLixTransactionData CKTD)
        {
            PaymentEngine.xTransaction.Request Request = new PaymentEngine.xTransaction.Request();
            CKSS.LoadStandardSettings(Request);
            CKDS.LoadDeviceSettings(Request, "USB");

            Request.xCommand = "cc:sale";
            Request.xAmount = Convert.ToDecimal(CKTD.Amount);
            // Besides the amount, this variant sends the stored CardToken in xCardNum and the
            // invoice number in xInvoice; the plain sale sets neither.
            Request.xCardNum = CKTD.CardToken;
            Request.xInvoice = CKTD.InvoiceNo;

            return Request;
        }

        public static PaymentEngine.xTransaction.Request Tran_Void(BelviLixStandardSettings CKSS, BelviLixDeviceSettings CKDS, BelviLixTransactionData CKTD)
        {
            PaymentEngine.xTransaction.Request Request = new PaymentEngine.xTransaction.Request();
            CKSS.LoadStandardSettings(Request);
            CKDS.LoadDeviceSettings(Request, "USB");

            Request.xCommand = "cc:void";
            // A void carries no amount; the reference number alone identifies the earlier
            // transaction, and RefNo is 0 if never set.
            Request.xRefNum = CKTD.RefNo;

            return Request;
        }

        public static PaymentEngine.xTransaction.Request Tran_Refund(BelviLixStandardSettings CKSS, BelviLixDeviceSettings CKDS, BelviLixTransactionData CKTD)
        {
            PaymentEngine.xTransaction.Request Request = new PaymentEngine.xTransaction.Request();
            CKSS.LoadStandardSettings(Request);
            CKDS.LoadDeviceSettings(Request, "USB");

            Request.xCommand = "cc:refund";
            // Refund is built like a void: only the reference number is set here, so no amount is
            // passed from CKTD.
            Request.xRefNum = CKTD.RefNo;

            return Request;
        }

        public static PaymentEngine.xTransaction.Request Tran_Credit(BelviLixStandardSettings CKSS, BelviLixDeviceSettings CKDS, BelviLixTransactionData CKTD)
        {
            PaymentEngine.xTransaction.Request Request = new PaymentEngine.xTransaction.Request();
            CKSS.LoadStandardSettings(Request);
            CKDS.LoadDeviceSettings(Request, "USB");

            Request.xCommand = "cc:credit";
            Request.xAmount = Convert.ToDecimal(CKTD.Amount);
            // Because this runs after LoadStandardSettings, it turns insert/swipe/tap on even when
            // the stored EnableDeviceInsertSwipeTap is false.
            Request.EnableDeviceInsertSwipeTap = true;

            return Request;
        }

        public static PaymentEngine.xTransaction.Request Tran_Authonly(BelviLixStandardSettings CKSS, BelviLixDeviceSettings CKDS, BelviLixTransactionData CKTD)
        {
            PaymentEngine.xTransaction.Request Request = new PaymentEngine.xTransaction.Request();
            CKSS.LoadStandardSettings(Request);
            CKDS.LoadDeviceSettings(Request, "USB");

            Request.xCommand = "cc:authonly";
            Request.xAmount = Convert.ToDecimal(CKTD.Amount);
            Request.EnableDeviceInsertSwipeTap = true;

            return Request;
        }

        public static PaymentEngine.xTransaction.Request Tran_VoiceAuth(BelviLixStandardSettings CKSS, BelviLixDeviceSettings CKDS, BelviLixTransactionData CKTD)
        {
            PaymentEngine.xTransaction.Request Request = new PaymentEngine.xTransaction.Request();
            CKSS.LoadStandardSettings(Request);
            CKDS.LoadDeviceSettings(Request, "USB");

            // Voice authorization sends the command "cc:PostAuth" with the amount and the AuthCode
            // from CKTD, and no reference number.
            Request.xCommand = "cc:PostAuth";
            Request.xAmount = Convert.ToDecimal(CKTD.Amount);
            Request.xAuthCode = CKTD.AuthCode;

            return Request;
        }

        public static PaymentEngine.xTransaction.Request Tran_Capture(BelviLixStandardSettings CKSS, BelviLixDeviceSettings CKDS, BelviLixTransactionData CKTD)
        {
            PaymentEngine.xTransaction.Request Request = new PaymentEngine.xTransaction.Request();
            CKSS.LoadStandardSettings(Request);
            CKDS.LoadDeviceSettings(Request, "USB");

            // Capture and tip adjustment both pair the earlier reference number with CKTD.Amount;
            // the with-tip variant below adds the gratuity to that amount.
            Request.xCommand = "cc:capture";
            Request.xRefNum = CKTD.RefNo;
            Request.xAmount = Convert.ToDecimal(CKTD.Amount);

            return Request;
        }

        public static PaymentEngine.xTransaction.Request Tran_AdjustGratuity(BelviLixStandardSettings CKSS, BelviLixDeviceSettings CKDS, BelviLixTransactionData CKTD)
        {
            PaymentEngine.xTransaction.Request Request = new PaymentEngine.xTransaction.Request();
            CKSS.LoadStandardSettings(Request);
            CKDS.LoadDeviceSettings(Request, "USB");

            Request.xCommand = "cc:adjust";
            Request.xRefNum = CKTD.RefNo;
            Request.xAmount = Convert.ToDecimal(CKTD.Amount);


            return Request;
        }


        public static PaymentEngine.xTransaction.Request Tran_Capture_WithTip(BelviLixStandardSettings CKSS, BelviLixDeviceSettings CKDS, BelviLixTransactionData CKTD)
        {
            PaymentEngine.xTransaction.Request Request = new PaymentEngine.xTransaction.Request();
            CKSS.LoadStandardSettings(Request);
            CKDS.LoadDeviceSettings(Request, "USB");

            Request.xCommand = "cc:capture";
            Request.xRefNum = CKTD.RefNo;

            decimal am, gra;

            // Empty, null or "0" values count as zero instead of going to Convert.ToDecimal. For
            // Amount "10.00" and Gratuity "2.50", xAmount becomes 12.50. A value like "0.00" still
            // goes through the parse and also yields 0, while non-numeric text throws.
            am = (!string.IsNullOrEmpty(CKTD.Amount) && CKTD.Amount != "0") ? Convert.ToDecimal(CKTD.Amount) : 0;
            gra = (!string.IsNullOrEmpty(CKTD.Gratuity) && CKTD.Gratuity != "0") ? Convert.ToDecimal(CKTD.Gratuity) : 0;

            Request.xAmount = am + gra;
            // Turns the tip prompt on regardless of the stored EnableTipPrompt, since this runs
            // after LoadStandardSettings.
            Request.EnableTipPrompt = true;

            return Request;
        }


        public static void Tran_GetSignature(BelviLixStandardSettings CKSS, BelviLixDeviceSettings CKDS, BelviLixTransactionData CKTD)
        {
            PaymentEngine.xTransaction.Request Request = new PaymentEngine.xTransaction.Request();
            CKSS.LoadStandardSettings(Request);
            CKDS.LoadDeviceSettings(Request, "USB");


            // Asks the device for a signature through GetSignature, passing an empty string; no
            // command or amount is set first.
            string strBase64 = Request.GetSignature("");

        }


        public static void Tran_Device_ShowWelcomeScreen(BelviLixStandardSettings CKSS, BelviLixDeviceSettings CKDS, BelviLixTransactionData CKTD)
        {
            PaymentEngine.xTransaction.Request Request = new PaymentEngine.xTransaction.Request();
            CKSS.LoadStandardSettings(Request);
            CKDS.LoadDeviceSettings(Request, "USB");


            // Only the device settings matter here: no command is set, and the welcome screen is
            // shown directly on the device.
            Request.Device_ShowWelcomeScreen();

        }


        public static PaymentEngine.xTransaction.Response Tran_Sale_Ebtfs(BelviLixStandardSettings CKSS, BelviLixDeviceSettings CKDS, BelviLixTransactionData CKTD)
        {
            PaymentEngine.xTransaction.Request Request = new PaymentEngine.xTransaction.Request();
            CKSS.LoadStandardSettings(Request);
            CKDS.LoadDeviceSettings(Request, "USB");

            // The food-stamp sale uses the "ebtfs:" command prefix instead of "cc:"; amount
            // parsing follows the same rules as the card sale.
            Request.xCommand = "ebtfs:sale";
            Request.xAmount = Convert.ToDecimal(CKTD.Amount);
            Request.EnableDeviceInsertSwipeTap = true; //The device will always be set to Insert/Swipe/Tap Mode
            
            // Unlike the builders that return a request, this sends it immediately and hands
            // back the response.
            PaymentEngine.xTransaction.Response Response = Request.ProcessOutOfScope();
            return Response;


            
        }

        public static PaymentEngine.xTransaction.Response Tran_credit_Ebtfs(BelviLixStandardSettings CKSS, BelviLixDeviceSettings CKDS, BelviLixTransactionData CKTD)
        {
            PaymentEngine.xTransaction.Request Request = new PaymentEngine.xTransaction.Request();
            CKSS.LoadStandardSettings(Request);
            CKDS.LoadDeviceSettings(Request, "USB");

            // Same steps as the food-stamp sale but with "ebtfs:credit"; the caller receives the
            // processed Response, not a Request to send.
            Request.xCommand = "ebtfs:credit";
            Request.xAmount = Convert.ToDecimal(CKTD.Amount);
            Request.EnableDeviceInsertSwipeTap = true; //The device will always be set to Insert/Swipe/Tap Mode

            PaymentEngine.xTransaction.Response Response = Request.ProcessOutOfScope();
            return Response;

        }

        public static PaymentEngine.xTransaction.Response Tran_Balance_Ebtfs(BelviLixStandardSettings CKSS, BelviLixDeviceSettings CKDS, BelviLixTransactionData CKTD)
        {
            PaymentEngine.xTransaction.Request Request = new PaymentEngine.xTransaction.Request();
            CKSS.LoadStandardSettings(Request);
            CKDS.LoadDeviceSettings(Request, "USB");

            // The command here is "ebtfs:balance" with the amount and card-entry mode set the same
            // way as the food-stamp calls.
            Request.xCommand = "ebtfs:balance";
            Request.xAmount = Convert.ToDecimal(CKTD.Amount);
            Request.EnableDeviceInsertSwipeTap = true; //The device will always be set to Insert/Swipe/Tap Mode

            PaymentEngine.xTransaction.Response Response = Request.ProcessOutOfScope();
            // The balance response comes back from ProcessOutOfScope the same way as in the other
            // food-stamp calls.
            return Response;

        }


        //DEVICE DIRECT TRANSACTIONS
        public static void Tran_Device_ShowItems(BelviLixStandardSettings CKSS, BelviLixDeviceSettings CKDS, BelviLixTransactionData CKTD)
        {
            PaymentEngine.xTransaction.Request Request = new PaymentEngine.xTransaction.Request();
            CKSS.LoadStandardSettings(Request);
            CKDS.LoadDeviceSettings(Request, "USB");

            Request.EnableDeviceInsertSwipeTap = true; //The device will always be set to Insert/Swipe/Tap Mode

        }



        public static PaymentEngine.xTransaction.Request Tran_Encrypt(BelviLixStandardSettings CKSS, BelviLixDeviceSettings CKDS, BelviLixTransactionData CKTD)
        {
            PaymentEngine.xTransaction.Request Request = new PaymentEngine.xTransaction.Request();
            CKSS.LoadStandardSettings(Request);
            CKDS.LoadDeviceSettings(Request, "USB");

            // The encrypt command carries the amount and invoice number and forces
            // insert/swipe/tap, then is returned unsent like the other "cc:" builders.
            Request.xCommand = "cc:encrypt";
            Request.xAmount = Convert.ToDecimal(CKTD.Amount);
            Request.xInvoice = CKTD.InvoiceNo;
            Request.EnableDeviceInsertSwipeTap = true; //The device will always be set to Insert/Swipe/Tap Mode

            return Request;
        }






    }
}
