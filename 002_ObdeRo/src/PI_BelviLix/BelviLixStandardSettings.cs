/*
 * Reads merchant credentials and card-device prompt options from the first row of
 * PaymentSetting_BelviLix. The constructor copies a subset of the row into this object's fields,
 * or assigns defaults when the table is empty. LoadStandardSettings runs the same query again and
 * copies the row straight onto a Request without consulting the fields; on an empty table it
 * resets the fields instead. Boolean columns are stored as text and parsed with Convert.ToBoolean,
 * which accepts only "True" or "False" in any letter case, so a NULL cell or any other value
 * throws FormatException.
 */
using System;


using System.Data;

using ObdeRo.App_Code;

namespace ObdeRo.PI_BelviLix
{
    /// <summary>
    /// Settings for the payment gateway, filled from the first row of PaymentSetting_BelviLix when
    /// one exists, otherwise from fixed defaults.
    /// </summary>
    class BelviLixStandardSettings
    {
        /// <summary>
        /// Read from the MerchantDBA column; neither default branch assigns it, so it stays null
        /// when the table is empty.
        /// </summary>
        public string xDBA;
        public string xKey;

        public string xVersion;

        public string xSoftName;

        public string xSoftVersion;


        public bool EnableAmountConfirmationPrompt;

        public bool EnableCashBack;

        public bool EnableTipPrompt;

        public bool EnableDeviceInsertSwipeTap;
        public bool EnableDeviceKeyedEntry;

        public bool EnableDevicePin;

        public bool EnableDevicePrompt;

        public bool EnableDeviceSignature;

        /// <summary>
        /// Neither the constructor's row branch nor LoadStandardSettings reads this from the table;
        /// only the default branches assign it false.
        /// </summary>
        public bool EnableKeyedEntry;

        public bool EnableSilentMode;

        public bool EnableWelcomeScreen;

        public bool ShowKeyed;
        public bool HideAdditionalInfo;
        public bool PromptResult;

        public int FormHeight;

        public int FormWidth;

        public int FormTimeout;



        public bool ExitFormIfApproved;

        public bool ExitFormIfNotApproved;

        public bool ExitFormOnDeviceError;


        public bool RequireSignatureDebit;

        public bool RequireSignatureGift;

        public bool RequireSignatureKeyed;




        /// <summary>
        /// Queries the table every time an instance is created, and LoadStandardSettings queries it
        /// again, so the two can see different rows if the table changes in between.
        /// </summary>
        public BelviLixStandardSettings()
        {
            string sql = "SELECT * FROM PaymentSetting_BelviLix";
            DataTable dt = ObdeRo.App_Code.SQLCEHelper.GetDTRecord(sql);


            // dt is dereferenced directly, so GetDTRecord has to return a table rather than null
            // for either branch to run.
            if (dt.Rows.Count > 0)
            {
                // Only these fields come from the row; the form size and timeout take the fixed
                // defaults, and the exit, signature, keyed-entry and welcome-screen fields keep
                // their default values of false when a row exists.
                FormHeight = 423;
                FormWidth = 400;
                FormTimeout = 1200;
                xDBA = dt.Rows[0]["MerchantDBA"].ToString();
                // xKey and xVersion are copied as text with no check; an empty or NULL cell
                // becomes an empty string.
                xKey = dt.Rows[0]["xKey"].ToString();
                xVersion = dt.Rows[0]["xVersion"].ToString();
                xSoftName = dt.Rows[0]["xSoftName"].ToString();
                xSoftVersion = dt.Rows[0]["xSoftVersion"].ToString();
                // The column name is spelled EnbleAmountConfirmationPrompt and must stay that way
                // to match the table; the field and the request property use the usual spelling.
                EnableAmountConfirmationPrompt = Convert.ToBoolean(dt.Rows[0]["EnbleAmountConfirmationPrompt"].ToString());
                EnableCashBack = Convert.ToBoolean(dt.Rows[0]["EnableCashback"].ToString());
                EnableTipPrompt = Convert.ToBoolean(dt.Rows[0]["EnableTipPrompt"].ToString());
                EnableDeviceInsertSwipeTap = Convert.ToBoolean(dt.Rows[0]["EnableDeviceInsertSwipeTap"].ToString());
                EnableDeviceKeyedEntry = Convert.ToBoolean(dt.Rows[0]["EnableDeviceKeyedEntry"].ToString());
                EnableDevicePin = Convert.ToBoolean(dt.Rows[0]["EnableDevicePin"].ToString());
                EnableDevicePrompt = Convert.ToBoolean(dt.Rows[0]["EnableDevicePrompt"].ToString());
                EnableDeviceSignature = Convert.ToBoolean(dt.Rows[0]["EnableDeviceSignature"].ToString());
                EnableSilentMode = Convert.ToBoolean(dt.Rows[0]["EnableSilentMode"].ToString());
            }
            else
            {
                xKey = "";

                xVersion = "";
                xSoftName = System.Reflection.Assembly.GetEntryAssembly().FullName.ToString();

                xSoftVersion = System.Reflection.Assembly.GetEntryAssembly().GetName().Version.ToString();

                EnableAmountConfirmationPrompt = false;
                EnableCashBack = false;
                EnableTipPrompt = false;
                EnableDeviceInsertSwipeTap = false;
                EnableDeviceKeyedEntry = false;
                EnableDevicePin = false;
                EnableDevicePrompt = false;
                EnableDeviceSignature = false;
                EnableKeyedEntry = false;
                EnableSilentMode = false;
                EnableWelcomeScreen = false;
                ShowKeyed = false;
                HideAdditionalInfo = false;
                PromptResult = false;
                FormHeight = 423;
                FormWidth = 400;
                FormTimeout = 1200;
                ExitFormIfApproved = false;
                ExitFormIfNotApproved = false;
                ExitFormOnDeviceError = false;

                RequireSignatureDebit = false;
                RequireSignatureGift = false;
                RequireSignatureKeyed = false;
            }

        }


        /// <summary>
        /// Copies the stored options onto the given Request. This object's fields are not read, so
        /// values changed on them after construction do not reach the request.
        /// </summary>
        public void LoadStandardSettings(PaymentEngine.xTransaction.Request Request)
        {
            string sql = "SELECT * FROM PaymentSetting_BelviLix";
            DataTable dt = ObdeRo.App_Code.SQLCEHelper.GetDTRecord(sql);


            if (dt.Rows.Count > 0)
            {
                Request.xDBA = dt.Rows[0]["MerchantDBA"].ToString();
                Request.xKey = dt.Rows[0]["xKey"].ToString();
                Request.xVersion = dt.Rows[0]["xVersion"].ToString();
                // The xSoftName and xSoftVersion columns go into the request's xSoftwareName and
                // xSoftwareVersion properties.
                Request.xSoftwareName = dt.Rows[0]["xSoftName"].ToString();
                Request.xSoftwareVersion = dt.Rows[0]["xSoftVersion"].ToString();
                Request.EnableAmountConfirmationPrompt = Convert.ToBoolean(dt.Rows[0]["EnbleAmountConfirmationPrompt"].ToString());
                Request.EnableCashback = Convert.ToBoolean(dt.Rows[0]["EnableCashback"].ToString());
                Request.EnableTipPrompt = Convert.ToBoolean(dt.Rows[0]["EnableTipPrompt"].ToString());
                Request.EnableDeviceInsertSwipeTap = Convert.ToBoolean(dt.Rows[0]["EnableDeviceInsertSwipeTap"].ToString());
                Request.EnableDeviceKeyedEntry = Convert.ToBoolean(dt.Rows[0]["EnableDeviceKeyedEntry"].ToString());
                Request.EnableDevicePin = Convert.ToBoolean(dt.Rows[0]["EnableDevicePin"].ToString());
                Request.EnableDevicePrompt = Convert.ToBoolean(dt.Rows[0]["EnableDevicePrompt"].ToString());
                Request.EnableDeviceSignature = Convert.ToBoolean(dt.Rows[0]["EnableDeviceSignature"].ToString());
                // Only these prompt flags are copied; keyed entry, welcome screen and the
                // signature-requirement options stay at whatever the Request holds.
                Request.EnableSilentMode = Convert.ToBoolean(dt.Rows[0]["EnableSilentMode"].ToString());
            }
            else
            {
                // With no row, only this object's fields are reset; the Request passed in keeps
                // its construction-time values for key, version, software name and every flag.
                xKey = "";

                xVersion = "";
                xSoftName = System.Reflection.Assembly.GetEntryAssembly().FullName.ToString();

                xSoftVersion = System.Reflection.Assembly.GetEntryAssembly().GetName().Version.ToString();

                EnableAmountConfirmationPrompt = false;
                EnableCashBack = false;
                EnableTipPrompt = false;
                EnableDeviceInsertSwipeTap = false;
                EnableDeviceKeyedEntry = false;
                EnableDevicePin = false;
                EnableDevicePrompt = false;
                EnableDeviceSignature = false;
                EnableKeyedEntry = false;
                EnableSilentMode = false;
                EnableWelcomeScreen = false;
                ShowKeyed = false;
                HideAdditionalInfo = false;
                PromptResult = false;
                FormHeight = 423;
                FormWidth = 400;
                FormTimeout = 1200;
                ExitFormIfApproved = false;
                ExitFormIfNotApproved = false;
                ExitFormOnDeviceError = false;

                RequireSignatureDebit = false;
                RequireSignatureGift = false;
                RequireSignatureKeyed = false;
            }

        }


    }


}
