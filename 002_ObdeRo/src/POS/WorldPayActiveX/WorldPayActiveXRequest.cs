/*
 * Builds the XML request strings for a card-payment ActiveX control, one static method per
 * operation: administrative calls, pin pad and device calls, sales, pre-auths, returns, voids,
 * adjustments and batch settlement. Each method copies connection and merchant settings from a
 * WorldPayActiveXConfigurationData, and per-sale values from a WorldPayActiveXTransactionData (or
 * card or batch data), into a fresh string-keyed dictionary. Amounts, account number and address
 * data go into smaller dictionaries nested under the "Amount", "Account" and "AVS" keys.
 * XMLHelper.BuildXMLRequest then turns the dictionary into XML under the name "Admin" or
 * "Transaction", and the method returns its ToString(). No state is kept between calls, so the
 * methods can be called in any order.
 */
using System;
using System.Collections.Generic;

namespace POS.WorldPayActiveX
{
    /// <summary>
    /// Holds only static builders; every request is assembled from scratch on each call from the
    /// data objects passed in.
    /// </summary>
    public class WorldPayActiveXRequest
    {
        /// <summary>
        /// Has nothing to set up, since the class has no fields and all request builders are
        /// static.
        /// </summary>
        public WorldPayActiveXRequest()
        {
        }

        /// <summary>
        /// Builds the "TestMode" admin request from configuration values alone. It carries merchant
        /// identity, secure device, the pin pad's address and port, the server host and port, and
        /// the COM port.
        /// </summary>
        public static string GetTestModeRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData)
        {
            // Each key may be added only once: Dictionary.Add throws ArgumentException on a
            // repeated key, so every builder adds each field name at most once.
            Dictionary<string, Object> dictReq = new Dictionary<string, Object>();


            dictReq.Add("MerchantID", configData.MerchantId);
            dictReq.Add("TerminalID", configData.TerminalID);
            dictReq.Add("OperatorID", configData.OperatorID);
            dictReq.Add("UserTrace", configData.UserTrace);
            // The TranCode entry selects the operation, and it is the main difference between this
            // request and the parameter-download request below.
            dictReq.Add("TranCode", "TestMode");
            dictReq.Add("SecureDevice", configData.SecureDevice);
            // Every builder in this class sends this same fixed SequenceNo string; none of them
            // derives it from the transaction or the configuration.
            dictReq.Add("SequenceNo", "0010010000");
            dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
            dictReq.Add("PinPadIpPort", configData.PinPadIpPort);
            dictReq.Add("HostOrIP", configData.NetEPayServer);
            dictReq.Add("IpPort", configData.IpPort);
            dictReq.Add("ComPort", configData.ComPort);

            // The second argument decides whether the dictionary is wrapped as an "Admin" or a
            // "Transaction" request; the builder's result is returned as a string through
            // ToString().
            return (XMLHelper.BuildXMLRequest(dictReq, "Admin")).ToString();
        }

        /// <summary>
        /// Identical to the test-mode request except for TranCode "EMVParamDownload", so a change
        /// to the shared connection fields has to be made in both places.
        /// </summary>
        public static string GetParamDownloadRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData)
        {
            Dictionary<string, Object> dictReq = new Dictionary<string, Object>();

            dictReq.Add("MerchantID", configData.MerchantId);
            dictReq.Add("TerminalID", configData.TerminalID);
            dictReq.Add("OperatorID", configData.OperatorID);
            dictReq.Add("UserTrace", configData.UserTrace);
            dictReq.Add("TranCode", "EMVParamDownload");
            dictReq.Add("SecureDevice", configData.SecureDevice);
            dictReq.Add("SequenceNo", "0010010000");
            dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
            dictReq.Add("PinPadIpPort", configData.PinPadIpPort);
            dictReq.Add("HostOrIP", configData.NetEPayServer);
            dictReq.Add("IpPort", configData.IpPort);
            dictReq.Add("ComPort", configData.ComPort);

            return (XMLHelper.BuildXMLRequest(dictReq, "Admin")).ToString();
        }

        /// <summary>
        /// Sends only merchant identity, secure device and sequence number with TranCode
        /// "LoadParams"; unlike the other admin builders it adds no pin pad, host, port or COM port
        /// entries.
        /// </summary>
        public static string GetLoadParamRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData)
        {
            Dictionary<string, Object> dictReq = new Dictionary<string, Object>();

            dictReq.Add("MerchantID", configData.MerchantId);
            dictReq.Add("TerminalID", configData.TerminalID);
            dictReq.Add("OperatorID", configData.OperatorID);
            dictReq.Add("UserTrace", configData.UserTrace);
            dictReq.Add("TranCode", "LoadParams");
            dictReq.Add("SecureDevice", configData.SecureDevice);
            dictReq.Add("SequenceNo", "0010010000");

            return (XMLHelper.BuildXMLRequest(dictReq, "Admin")).ToString();
        }

        /// <summary>
        /// Builds the pin pad reset, which goes out under "Transaction" rather than "Admin" even
        /// though it carries no amount or card data.
        /// </summary>
        public static string GetPadResetRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData)
        {
            Dictionary<string, Object> dictReq = new Dictionary<string, Object>();

            dictReq.Add("HostOrIP", configData.NetEPayServer);
            dictReq.Add("IpPort", configData.IpPort);
            dictReq.Add("MerchantID", configData.MerchantId);
            dictReq.Add("TranCode", "EMVPadReset");
            dictReq.Add("SecureDevice", configData.SecureDevice);
            dictReq.Add("ComPort", configData.ComPort);
            // InvoiceNo and RefNo are fixed at "1" here, not taken from transData, so a reset
            // never depends on the current sale.
            dictReq.Add("InvoiceNo", "1");
            dictReq.Add("RefNo", "1");
            dictReq.Add("SequenceNo", "0010010000");
            dictReq.Add("UserTrace", configData.UserTrace);
            dictReq.Add("OperatorID", configData.OperatorID);
            dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
            dictReq.Add("PinPadIpPort", configData.PinPadIpPort);

            // Wrapped as a "Transaction" request like the payment builders, not as "Admin" like
            // the other device and server queries.
            return (XMLHelper.BuildXMLRequest(dictReq, "Transaction")).ToString();
        }

        /// <summary>
        /// Asks the server for its version. The request carries the same connection, identity and
        /// pin pad fields as the device-info request, but has no TerminalID or POSPackageID.
        /// </summary>
        public static string GetServerVersionRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData)
        {
            Dictionary<string, Object> dictReq = new Dictionary<string, Object>();

            dictReq.Add("HostOrIP", configData.NetEPayServer);
            dictReq.Add("IpPort", configData.IpPort);
            dictReq.Add("MerchantID", configData.MerchantId);
            dictReq.Add("TranCode", "ServerVersion");
            dictReq.Add("SecureDevice", configData.SecureDevice);
            dictReq.Add("ComPort", configData.ComPort);
            dictReq.Add("SequenceNo", "0010010000");
            dictReq.Add("UserTrace", configData.UserTrace);
            dictReq.Add("OperatorID", configData.OperatorID);
            dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
            dictReq.Add("PinPadIpPort", configData.PinPadIpPort);

            return (XMLHelper.BuildXMLRequest(dictReq, "Admin")).ToString();
        }

        /// <summary>
        /// Builds the "GetDevicesInfo" admin request. Besides the shared connection fields, it adds
        /// a fixed POSPackageID string that the signature request also sends.
        /// </summary>
        public static string GetDeviceInfoRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData)
        {
            Dictionary<string, Object> dictReq = new Dictionary<string, Object>();

            dictReq.Add("HostOrIP", configData.NetEPayServer);
            dictReq.Add("IpPort", configData.IpPort);
            dictReq.Add("MerchantID", configData.MerchantId);
            dictReq.Add("UserTrace", configData.UserTrace);
            // A literal package identifier that is the same on every call; nothing in configData
            // or transData changes it.
            dictReq.Add("POSPackageID", "EMVUSClient:1.26");
            dictReq.Add("TranCode", "GetDevicesInfo");
            dictReq.Add("SecureDevice", configData.SecureDevice);
            dictReq.Add("ComPort", configData.ComPort);
            dictReq.Add("SequenceNo", "0010010000");
            dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
            dictReq.Add("PinPadIpPort", configData.PinPadIpPort);

            return (XMLHelper.BuildXMLRequest(dictReq, "Admin")).ToString();
        }

        /// <summary>
        /// Builds the "GetSignature" admin request. Apart from TranCode it has the same fields as
        /// the device-info request, including the fixed POSPackageID.
        /// </summary>
        public static string GetSignatureRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData)
        {
            Dictionary<string, Object> dictReq = new Dictionary<string, Object>();

            dictReq.Add("HostOrIP", configData.NetEPayServer);
            dictReq.Add("IpPort", configData.IpPort);
            dictReq.Add("MerchantID", configData.MerchantId);
            dictReq.Add("UserTrace", configData.UserTrace);
            dictReq.Add("POSPackageID", "EMVUSClient:1.26");
            dictReq.Add("TranCode", "GetSignature");
            dictReq.Add("SecureDevice", configData.SecureDevice);
            dictReq.Add("ComPort", configData.ComPort);
            dictReq.Add("SequenceNo", "0010010000");
            dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
            dictReq.Add("PinPadIpPort", configData.PinPadIpPort);

            return (XMLHelper.BuildXMLRequest(dictReq, "Admin")).ToString();
        }

        /// <summary>
        /// Builds an "EMVPreAuth" credit request. The top-level dictionary gets merchant identity
        /// and invoice references, dictReq2 collects the amount fields, and dictReqAcct holds the
        /// account prompt when manual entry is enabled.
        /// </summary>
        public static string GetPreAuthRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData)
        {
            Dictionary<string, Object> dictReq = new Dictionary<string, Object>();
            Dictionary<string, Object> dictReq2 = new Dictionary<string, Object>();
            // Always created, but only attached under "Account" when PromptForManualEntry is set;
            // otherwise it is left empty and discarded.
            Dictionary<string, Object> dictReqAcct = new Dictionary<string, Object>();

            dictReq.Add("MerchantID", configData.MerchantId);
            dictReq.Add("TerminalID", configData.TerminalID);
            dictReq.Add("OperatorID", configData.OperatorID);
            dictReq.Add("UserTrace", configData.UserTrace);
            dictReq.Add("TranCode", "EMVPreAuth");
            // A pre-auth is always sent as a credit card type, whatever the configuration's
            // DemandCredit or DemandDebit flags say.
            dictReq.Add("CardType", "Credit");

            if (configData.CollectName)
            {
                // As in the sale and zero-auth requests, CollectData asks the device to
                // collect the cardholder name.
                dictReq.Add("CollectData", "CardholderName");
            }
            dictReq.Add("SecureDevice", configData.SecureDevice);
            // The first check fills the account dictionary with AcctNo "Prompt", which leaves the
            // account number for the device to ask for rather than passing one in.
            if (configData.PromptForManualEntry)
            {
                dictReqAcct.Add("AcctNo", "Prompt");
            }
            // The same flag is tested a second time to attach the account dictionary, so the two
            // checks always agree: with the flag off, neither AcctNo nor Account is sent.
            if (configData.PromptForManualEntry)
            {
                dictReq.Add("Account", dictReqAcct);
            }
            dictReq.Add("InvoiceNo", transData.InvoiceNo);
            dictReq.Add("RefNo", transData.RefNo);
            // Purchase and Tax are passed through unchanged from transData; this code does no
            // arithmetic or formatting on amounts.
            dictReq2.Add("Purchase", transData.Amount);
            dictReq2.Add("Tax", transData.Tax);
            if (configData.PromptGratuity)
            {
                dictReq2.Add("Gratuity", "Prompt");
            }
            if (configData.PromptCashBack)
            {
                dictReq2.Add("CashBack", "Prompt");
            }
            // The amount dictionary is attached only after its optional entries are added. With
            // PromptGratuity and PromptCashBack both true, it holds Purchase, Tax, Gratuity
            // "Prompt" and CashBack "Prompt".
            dictReq.Add("Amount", dictReq2);
            dictReq.Add("SequenceNo", "0010010000");
            // Duplicate "Override" is sent only when configData.Override is true; when it is false
            // the key is left out entirely rather than sent with another value.
            if (configData.Override)
            {
                dictReq.Add("Duplicate", "Override");
            }
            if (configData.AllowPartialAuth)
            {
                dictReq.Add("PartialAuth", "Allow");
            }
            // "RecordNumberRequested" with Frequency "OneTime" asks for a record number in the
            // response. The ByRecordNo builders later send a real record number from
            // transData.RecordNo.
            dictReq.Add("RecordNo", "RecordNumberRequested");
            dictReq.Add("Frequency", "OneTime");
            dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
            dictReq.Add("PinPadIpPort", configData.PinPadIpPort);
            dictReq.Add("HostOrIP", configData.NetEPayServer);
            dictReq.Add("IpPort", configData.IpPort);
            dictReq.Add("ComPort", configData.ComPort);

            return (XMLHelper.BuildXMLRequest(dictReq, "Transaction")).ToString();
        }

        /// <summary>
        /// Builds an "EMVVoiceAuth" request. It is shaped like the pre-auth request but has no
        /// CardType, CollectData, gratuity, cash back, Duplicate or PartialAuth entries.
        /// </summary>
        public static string GetVoiceAuthRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData, string VoiceAuthCode)
        {
            Dictionary<string, Object> dictReq = new Dictionary<string, Object>();
            Dictionary<string, Object> dictReq2 = new Dictionary<string, Object>();
            Dictionary<string, Object> dictReqAcct = new Dictionary<string, Object>();

            dictReq.Add("MerchantID", configData.MerchantId);
            dictReq.Add("TerminalID", configData.TerminalID);
            dictReq.Add("OperatorID", configData.OperatorID);
            dictReq.Add("UserTrace", configData.UserTrace);
            dictReq.Add("TranCode", "EMVVoiceAuth");
            dictReq.Add("SecureDevice", configData.SecureDevice);
            if (configData.PromptForManualEntry)
            {
                dictReqAcct.Add("AcctNo", "Prompt");
            }
            if (configData.PromptForManualEntry)
            {
                dictReq.Add("Account", dictReqAcct);
            }
            dictReq.Add("InvoiceNo", transData.InvoiceNo);
            dictReq.Add("RefNo", transData.RefNo);
            // The authorization code comes from the VoiceAuthCode parameter, not from
            // transData.AuthCode as in the zero-auth and void builders.
            dictReq.Add("AuthCode", VoiceAuthCode);
            dictReq2.Add("Purchase", transData.Amount);
            dictReq2.Add("Tax", transData.Tax);
            dictReq.Add("Amount", dictReq2);
            dictReq.Add("SequenceNo", "0010010000");
            dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
            dictReq.Add("PinPadIpPort", configData.PinPadIpPort);
            dictReq.Add("HostOrIP", configData.NetEPayServer);
            dictReq.Add("IpPort", configData.IpPort);
            dictReq.Add("ComPort", configData.ComPort);
            dictReq.Add("RecordNo", "RecordNumberRequested");
            dictReq.Add("Frequency", "OneTime");

            return (XMLHelper.BuildXMLRequest(dictReq, "Transaction")).ToString();
        }

        /// <summary>
        /// Builds an "EMVZeroAuth" request using the device for card capture. It sends Purchase and
        /// Tax from transData as they are, so this code does not force the amount to zero.
        /// </summary>
        public static string GetZeroAuthRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData)
        {
            Dictionary<string, Object> dictReq = new Dictionary<string, Object>();
            Dictionary<string, Object> dictReq2 = new Dictionary<string, Object>();
            Dictionary<string, Object> dictReqAcct = new Dictionary<string, Object>();

            dictReq.Add("MerchantID", configData.MerchantId);
            dictReq.Add("TerminalID", configData.TerminalID);
            dictReq.Add("OperatorID", configData.OperatorID);
            dictReq.Add("UserTrace", configData.UserTrace);
            dictReq.Add("TranCode", "EMVZeroAuth");
            dictReq.Add("SecureDevice", configData.SecureDevice);
            if (configData.CollectName)
			{
				dictReq.Add("CollectData", "CardholderName");
			}
            if (configData.PromptForManualEntry)
            {
                dictReqAcct.Add("AcctNo", "Prompt");
            }
            if (configData.PromptForManualEntry)
            {
                dictReq.Add("Account", dictReqAcct);
            }
            dictReq.Add("InvoiceNo", transData.InvoiceNo);
            dictReq.Add("RefNo", transData.RefNo);
            // Carries transData.AuthCode even though this request starts a new authorization, in
            // the same way the void and capture builders carry it.
            dictReq.Add("AuthCode", transData.AuthCode);
            dictReq2.Add("Purchase", transData.Amount);
            dictReq2.Add("Tax", transData.Tax);
            dictReq.Add("Amount", dictReq2);
            dictReq.Add("SequenceNo", "0010010000");
			dictReq.Add("RecordNo", "RecordNumberRequested");
            dictReq.Add("Frequency", "OneTime");
            dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
            dictReq.Add("PinPadIpPort", configData.PinPadIpPort);
            dictReq.Add("HostOrIP", configData.NetEPayServer);
            dictReq.Add("IpPort", configData.IpPort);
            dictReq.Add("ComPort", configData.ComPort);

            return (XMLHelper.BuildXMLRequest(dictReq, "Transaction")).ToString();
        }

        /// <summary>
        /// Builds the same "EMVZeroAuth" request, but from keyed card details in cardData instead
        /// of device prompts. It therefore ignores CollectName and PromptForManualEntry and always
        /// attaches both Account and AVS.
        /// </summary>
        public static string GetZeroAuthRequestManually(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData, 
                                                        WorldPayActiveXCardData cardData)
        {
            Dictionary<string, Object> dictReq = new Dictionary<string, Object>();
            Dictionary<string, Object> dictReq2 = new Dictionary<string, Object>();
            Dictionary<string, Object> dictReqAcct = new Dictionary<string, Object>();
            Dictionary<string, Object> dictReqAVS = new Dictionary<string, Object>();

            dictReq.Add("MerchantID", configData.MerchantId);
            dictReq.Add("TerminalID", configData.TerminalID);
            dictReq.Add("OperatorID", configData.OperatorID);
            dictReq.Add("UserTrace", configData.UserTrace);
			dictReq.Add("TranCode", "EMVZeroAuth");
            dictReq.Add("SecureDevice", configData.SecureDevice);
            // CardType comes from cardData rather than being fixed, unlike the pre-auth's literal
            // "Credit".
            dictReq.Add("CardType", cardData.CardType);
            // Here CollectData carries the cardholder name value itself, not the literal
            // "CardholderName" that the device-driven builders send.
            dictReq.Add("CollectData", cardData.CardHolderName);
            // The account dictionary holds the actual card number, where the device-driven
            // builders put the placeholder "Prompt".
            dictReqAcct.Add("AcctNo", cardData.CardNo);
            dictReq.Add("Account", dictReqAcct);
            // Address and Zip go into a separate dictionary attached under the "AVS" key, and this
            // builder is the only one in the class that sends it.
            dictReqAVS.Add("Address", cardData.Address);
            dictReqAVS.Add("Zip", cardData.ZipCode);
            dictReq.Add("AVS", dictReqAVS);
            dictReq.Add("InvoiceNo", transData.InvoiceNo);
            dictReq.Add("RefNo", transData.RefNo);
            dictReq.Add("AuthCode", transData.AuthCode);
            dictReq2.Add("Purchase", transData.Amount);
            dictReq2.Add("Tax", transData.Tax);
            dictReq.Add("Amount", dictReq2);
            dictReq.Add("SequenceNo", "0010010000");
			dictReq.Add("RecordNo", "RecordNumberRequested");
            dictReq.Add("Frequency", "OneTime");
            dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
            dictReq.Add("PinPadIpPort", configData.PinPadIpPort);
            dictReq.Add("HostOrIP", configData.NetEPayServer);
            dictReq.Add("IpPort", configData.IpPort);
            dictReq.Add("ComPort", configData.ComPort);

            return (XMLHelper.BuildXMLRequest(dictReq, "Transaction")).ToString();
        }

        /// <summary>
        /// Builds the "EMVSale" request. Unlike the other transaction builders it sends no
        /// TerminalID, and it is the only one driven by DemandCredit, DemandDebit, SuppressAmt,
        /// PrintBlankTipLine and MaxCashBack.
        /// </summary>
        public static string GetSaleRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData)
		{
			Dictionary<string, Object> dictReq = new Dictionary<string, Object>();
            Dictionary<string, Object> dictReq2 = new Dictionary<string, Object>();
            Dictionary<string, Object> dictReqAcct = new Dictionary<string, Object>();

            dictReq.Add("HostOrIP", configData.NetEPayServer);
            dictReq.Add("IpPort", configData.IpPort);
            dictReq.Add("MerchantID", configData.MerchantId);
            dictReq.Add("OperatorID", configData.OperatorID);
            dictReq.Add("UserTrace", configData.UserTrace);
            dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
            dictReq.Add("PinPadIpPort", configData.PinPadIpPort);
            dictReq.Add("TranCode", "EMVSale");
            dictReq.Add("SecureDevice", configData.SecureDevice);
            dictReq.Add("ComPort", configData.ComPort);

            if (configData.CollectName)
            {
                dictReq.Add("CollectData", "CardholderName");
            }
            // Unlike the other builders, the account prompt is filled and attached inside one
            // block, so the result is the same with no second flag check.
            if (configData.PromptForManualEntry)
            {
                dictReqAcct.Add("AcctNo", "Prompt");
                dictReq.Add("Account", dictReqAcct);
            }
            // DemandCredit and DemandDebit are checked independently. With both set, the second
            // Add finds CardType already present and throws ArgumentException, so no request is
            // built; with neither set, no CardType is sent.
            if (configData.DemandCredit)
			{
				dictReq.Add("CardType", "Credit");
			}
			if (configData.DemandDebit)
			{
				dictReq.Add("CardType", "Debit");
			}
			// OKAmount "DisAllow" is added only when SuppressAmt is true; otherwise the key is
			// left out.
			if (configData.SuppressAmt)
			{
				dictReq.Add("OKAmount", "DisAllow");
			}
			dictReq.Add("InvoiceNo", transData.InvoiceNo);
            dictReq.Add("RefNo", transData.RefNo);
            dictReq2.Add("Purchase", transData.Amount);
            dictReq2.Add("Tax", transData.Tax);
			if (configData.PromptGratuity)
			{
				dictReq2.Add("Gratuity", "Prompt");
			}
			// Both gratuity options write the same "Gratuity" key. If PromptGratuity and
			// PrintBlankTipLine are both true, this Add throws ArgumentException; with only one
			// set, Gratuity is either "Prompt" or "PrintBlankLine".
			if (configData.PrintBlankTipLine)
			{
				dictReq2.Add("Gratuity", "PrintBlankLine");
			}
			// The cash back prompt brings along MaximumCashBack from configData.MaxCashBack, which
			// the other builders that prompt for cash back never send.
			if (configData.PromptCashBack)
			{
				dictReq2.Add("CashBack", "Prompt");
				dictReq2.Add("MaximumCashBack", configData.MaxCashBack);
			}
			dictReq.Add("Amount", dictReq2);
            if (configData.Override)
            {
                dictReq.Add("Duplicate", "Override");
            }
            dictReq.Add("SequenceNo", "0010010000");
            dictReq.Add("RecordNo", "RecordNumberRequested");
            if (configData.AllowPartialAuth)
            {
                dictReq.Add("PartialAuth", "Allow");
            }
            dictReq.Add("Frequency", "OneTime");

            return (XMLHelper.BuildXMLRequest(dictReq, "Transaction")).ToString();
        }

        /// <summary>
        /// Builds "EMVVoidSale" from the original sale's values held in transData. The references
        /// from that sale are copied back: InvoiceNo, RefNo, AuthCode, AcqRefData and ProcessData.
        /// </summary>
        public static string GetVoidSaleRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData)
        {
            Dictionary<string, Object> dictReq = new Dictionary<string, Object>();
            Dictionary<string, Object> dictReq2 = new Dictionary<string, Object>();
            Dictionary<string, Object> dictReqAcct = new Dictionary<string, Object>();

            dictReq.Add("MerchantID", configData.MerchantId);
            dictReq.Add("TerminalID", configData.TerminalID);
            dictReq.Add("OperatorID", configData.OperatorID);
            dictReq.Add("UserTrace", configData.UserTrace);
            dictReq.Add("TranCode", "EMVVoidSale");
            dictReq.Add("SecureDevice", configData.SecureDevice);

            if (configData.PromptForManualEntry)
            {
                dictReqAcct.Add("AcctNo", "Prompt");
            }
            if (configData.PromptForManualEntry)
            {
                dictReq.Add("Account", dictReqAcct);
            }
            dictReq.Add("InvoiceNo", transData.InvoiceNo);
            dictReq.Add("RefNo", transData.RefNo);
            // AuthCode, AcqRefData and ProcessData are read from transData, so it must be loaded
            // with the original sale's values before this is called.
            dictReq.Add("AuthCode", transData.AuthCode);
            dictReq2.Add("Purchase", transData.Amount);
            // The amount dictionary holds only Purchase; Tax is not sent when voiding a sale.
            dictReq.Add("Amount", dictReq2);
            dictReq.Add("SequenceNo", "0010010000");
            dictReq.Add("AcqRefData", transData.AcqRefData);
            dictReq.Add("ProcessData", transData.ProcessData);
            dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
            dictReq.Add("PinPadIpPort", configData.PinPadIpPort);
            dictReq.Add("HostOrIP", configData.NetEPayServer);
            dictReq.Add("IpPort", configData.IpPort);
            dictReq.Add("ComPort", configData.ComPort);
            dictReq.Add("RecordNo", "RecordNumberRequested");
            dictReq.Add("Frequency", "OneTime");

            return (XMLHelper.BuildXMLRequest(dictReq, "Transaction")).ToString();
        }

        /// <summary>
        /// Builds "SaleByRecordNo", a sale charged against a stored record. It sends no account,
        /// pin pad prompt or card type data; the card is identified by transData.RecordNo.
        /// </summary>
        public static string GetSaleByRecordNoRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData)
        {
            Dictionary<string, Object> dictReq = new Dictionary<string, Object>();
            Dictionary<string, Object> dictReq2 = new Dictionary<string, Object>();

            dictReq.Add("MerchantID", configData.MerchantId);
            dictReq.Add("TerminalID", configData.TerminalID);
            dictReq.Add("OperatorID", configData.OperatorID);
            dictReq.Add("UserTrace", configData.UserTrace);
            dictReq.Add("TranCode", "SaleByRecordNo");
            dictReq.Add("InvoiceNo", transData.InvoiceNo);
            dictReq.Add("RefNo", transData.RefNo);
            dictReq2.Add("Purchase", transData.Amount);
            dictReq2.Add("Tax", transData.Tax);
            dictReq.Add("Amount", dictReq2);
            if (configData.Override)
            {
                dictReq.Add("Duplicate", "Override");
            }
            if (configData.AllowPartialAuth)
            {
                dictReq.Add("PartialAuth", "Allow");
            }
            // Here RecordNo is the real value from transData, not the "RecordNumberRequested"
            // placeholder used when a new card is read.
            dictReq.Add("RecordNo", transData.RecordNo);
            dictReq.Add("Frequency", "OneTime");
            dictReq.Add("SecureDevice", configData.SecureDevice);
            dictReq.Add("SequenceNo", "0010010000");
            dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
            dictReq.Add("PinPadIpPort", configData.PinPadIpPort);
            dictReq.Add("HostOrIP", configData.NetEPayServer);
            dictReq.Add("IpPort", configData.IpPort);
            dictReq.Add("ComPort", configData.ComPort);

            return (XMLHelper.BuildXMLRequest(dictReq, "Transaction")).ToString();
        }

        /// <summary>
        /// Builds "VoidSaleByRecordNo". It identifies the original sale by RecordNo together with
        /// AuthCode, AcqRefData and ProcessData, and it also sends Tax in the amount.
        /// </summary>
        public static string GetVoidSaleByRecordNoRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData)
        {
            Dictionary<string, Object> dictReq = new Dictionary<string, Object>();
            Dictionary<string, Object> dictReq2 = new Dictionary<string, Object>();

            dictReq.Add("MerchantID", configData.MerchantId);
            dictReq.Add("TerminalID", configData.TerminalID);
            dictReq.Add("OperatorID", configData.OperatorID);
            dictReq.Add("UserTrace", configData.UserTrace);
            dictReq.Add("TranCode", "VoidSaleByRecordNo");
            // This void and the void return by record number are the only transaction builders
            // that add TranType, both with the value "Credit".
            dictReq.Add("TranType", "Credit");
            dictReq.Add("InvoiceNo", transData.InvoiceNo);
            dictReq.Add("RefNo", transData.RefNo);
            dictReq.Add("AuthCode", transData.AuthCode);
            dictReq2.Add("Purchase", transData.Amount);
            dictReq2.Add("Tax", transData.Tax);
            dictReq.Add("Amount", dictReq2);
            dictReq.Add("SequenceNo", "0010010000");
            if (configData.AllowPartialAuth)
            {
                dictReq.Add("PartialAuth", "Allow");
            }
            dictReq.Add("RecordNo", transData.RecordNo);
            dictReq.Add("Frequency", "OneTime");
            dictReq.Add("AcqRefData", transData.AcqRefData);
            dictReq.Add("ProcessData", transData.ProcessData);
            dictReq.Add("SecureDevice", configData.SecureDevice);
            dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
            dictReq.Add("PinPadIpPort", configData.PinPadIpPort);
            dictReq.Add("HostOrIP", configData.NetEPayServer);
            dictReq.Add("IpPort", configData.IpPort);
            dictReq.Add("ComPort", configData.ComPort);

            return (XMLHelper.BuildXMLRequest(dictReq, "Transaction")).ToString();
        }

		/// <summary>
		/// Builds "EMVReturn". The amount dictionary carries Purchase and any gratuity or cash back
		/// prompts, but no Tax.
		/// </summary>
		public static string GetReturnRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData)
		{
			Dictionary<string, Object> dictReq = new Dictionary<string, Object>();
			Dictionary<string, Object> dictReq2 = new Dictionary<string, Object>();
			Dictionary<string, Object> dictReqAcct = new Dictionary<string, Object>();

			dictReq.Add("MerchantID", configData.MerchantId);
			dictReq.Add("TerminalID", configData.TerminalID);
			dictReq.Add("OperatorID", configData.OperatorID);
			dictReq.Add("UserTrace", configData.UserTrace);
			dictReq.Add("TranCode", "EMVReturn");
			dictReq.Add("SecureDevice", configData.SecureDevice);

			if (configData.PromptForManualEntry)
			{
				dictReqAcct.Add("AcctNo", "Prompt");
			}
			if (configData.PromptForManualEntry)
			{
				dictReq.Add("Account", dictReqAcct);
			}
			// Only Purchase is taken from transData, so a return refunds that value alone;
			// transData.Tax is not read.
			dictReq2.Add("Purchase", transData.Amount);
			if (configData.Override)
			{
				dictReq.Add("Duplicate", "Override");
			}
			if (configData.PromptGratuity)
			{
				dictReq2.Add("Gratuity", "Prompt");
			}
			if (configData.PromptCashBack)
			{
				dictReq2.Add("CashBack", "Prompt");
			}
			dictReq.Add("Amount", dictReq2);
			dictReq.Add("SequenceNo", "0010010000");
			dictReq.Add("RecordNo", "RecordNumberRequested");
			dictReq.Add("Frequency", "OneTime");
			dictReq.Add("HostOrIP", configData.NetEPayServer);
			dictReq.Add("IpPort", configData.IpPort);
			dictReq.Add("ComPort", configData.ComPort);
			// InvoiceNo and RefNo are added late here, but nothing in this class depends on the
			// order of Add calls, only on each key being added once.
			dictReq.Add("InvoiceNo", transData.InvoiceNo);
			dictReq.Add("RefNo", transData.RefNo);
			dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
			dictReq.Add("PinPadIpPort", configData.PinPadIpPort);

			return (XMLHelper.BuildXMLRequest(dictReq, "Transaction")).ToString();
		}

		/// <summary>
		/// Builds EMVVoidReturn. AuthCode, AcqRefData and ProcessData come from transData.
		/// </summary>
		public static string GetVoidReturnRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData)
		{
			Dictionary<string, Object> dictReq = new Dictionary<string, Object>();
			Dictionary<string, Object> dictReq2 = new Dictionary<string, Object>();
			Dictionary<string, Object> dictReqAcct = new Dictionary<string, Object>();

			dictReq.Add("MerchantID", configData.MerchantId);
			dictReq.Add("TerminalID", configData.TerminalID);
			dictReq.Add("OperatorID", configData.OperatorID);
			dictReq.Add("UserTrace", configData.UserTrace);
			dictReq.Add("TranCode", "EMVVoidReturn");
			dictReq.Add("SecureDevice", configData.SecureDevice);

			if (configData.PromptForManualEntry)
			{
				dictReqAcct.Add("AcctNo", "Prompt");
			}
			if (configData.PromptForManualEntry)
			{
				dictReq.Add("Account", dictReqAcct);
			}
			// The amount, Override, gratuity and cash back handling match GetReturnRequest, so
			// changes to one may need to be mirrored in the other.
			dictReq2.Add("Purchase", transData.Amount);
			if (configData.Override)
			{
				dictReq.Add("Duplicate", "Override");
			}
			if (configData.PromptGratuity)
			{
				dictReq2.Add("Gratuity", "Prompt");
			}
			if (configData.PromptCashBack)
			{
				dictReq2.Add("CashBack", "Prompt");
			}
			dictReq.Add("Amount", dictReq2);
			dictReq.Add("SequenceNo", "0010010000");
			dictReq.Add("AcqRefData", transData.AcqRefData);
			dictReq.Add("ProcessData", transData.ProcessData);
			dictReq.Add("HostOrIP", configData.NetEPayServer);
			dictReq.Add("IpPort", configData.IpPort);
			dictReq.Add("ComPort", configData.ComPort);
			dictReq.Add("InvoiceNo", transData.InvoiceNo);
			dictReq.Add("RefNo", transData.RefNo);
			dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
			dictReq.Add("PinPadIpPort", configData.PinPadIpPort);
			// AuthCode is added near the end rather than beside InvoiceNo and RefNo as in the
			// other voids; the position does not change which keys are sent.
			dictReq.Add("AuthCode", transData.AuthCode);
			dictReq.Add("RecordNo", "RecordNumberRequested");
			dictReq.Add("Frequency", "OneTime");

			return (XMLHelper.BuildXMLRequest(dictReq, "Transaction")).ToString();
		}

		/// <summary>
		/// Builds "ReturnByRecordNo", a refund against a stored record identified by
		/// transData.RecordNo. Only Purchase goes in the amount dictionary.
		/// </summary>
		public static string GetReturnByRecordNoRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData)
		{
			Dictionary<string, Object> dictReq = new Dictionary<string, Object>();
			Dictionary<string, Object> dictReq2 = new Dictionary<string, Object>();
			Dictionary<string, Object> dictReqAcct = new Dictionary<string, Object>();

			dictReq.Add("MerchantID", configData.MerchantId);
			dictReq.Add("TerminalID", configData.TerminalID);
			dictReq.Add("OperatorID", configData.OperatorID);
			dictReq.Add("UserTrace", configData.UserTrace);
			dictReq.Add("TranCode", "ReturnByRecordNo");
			dictReq.Add("SecureDevice", configData.SecureDevice);

			if (configData.PromptForManualEntry)
			{
				dictReq.Add("Account", dictReqAcct);
			}
			dictReq2.Add("Purchase", transData.Amount);
			if (configData.Override)
			{
				dictReq.Add("Duplicate", "Override");
			}
			dictReq.Add("Amount", dictReq2);
			dictReq.Add("SequenceNo", "0010010000");
			dictReq.Add("RecordNo", transData.RecordNo);
			dictReq.Add("Frequency", "OneTime");
			dictReq.Add("HostOrIP", configData.NetEPayServer);
			dictReq.Add("IpPort", configData.IpPort);
			dictReq.Add("ComPort", configData.ComPort);
			dictReq.Add("InvoiceNo", transData.InvoiceNo);
			dictReq.Add("RefNo", transData.RefNo);
			dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
			dictReq.Add("PinPadIpPort", configData.PinPadIpPort);

			return (XMLHelper.BuildXMLRequest(dictReq, "Transaction")).ToString();
		}

		/// <summary>
		/// Builds "VoidReturnByRecordNo" from the original return's AuthCode, AcqRefData,
		/// ProcessData and RecordNo, and it never attaches an Account dictionary.
		/// </summary>
		public static string GetVoidReturnByRecordNoRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData)
		{
			Dictionary<string, Object> dictReq = new Dictionary<string, Object>();
			Dictionary<string, Object> dictReq2 = new Dictionary<string, Object>();
			Dictionary<string, Object> dictReqAcct = new Dictionary<string, Object>();

			dictReq.Add("MerchantID", configData.MerchantId);
			dictReq.Add("TerminalID", configData.TerminalID);
			dictReq.Add("OperatorID", configData.OperatorID);
			dictReq.Add("UserTrace", configData.UserTrace);
			dictReq.Add("TranCode", "VoidReturnByRecordNo");
			dictReq.Add("SecureDevice", configData.SecureDevice);
			
			dictReq.Add("AuthCode", transData.AuthCode);
			dictReq2.Add("Purchase", transData.Amount);
			dictReq.Add("Amount", dictReq2);
			dictReq.Add("SequenceNo", "0010010000");
			if (configData.AllowPartialAuth)
			{
				dictReq.Add("PartialAuth", "Allow");
			}
			dictReq.Add("AcqRefData", transData.AcqRefData);
			dictReq.Add("ProcessData", transData.ProcessData);
			dictReq.Add("RecordNo", transData.RecordNo);
			dictReq.Add("HostOrIP", configData.NetEPayServer);
			dictReq.Add("IpPort", configData.IpPort);
			dictReq.Add("ComPort", configData.ComPort);
			dictReq.Add("InvoiceNo", transData.InvoiceNo);
			dictReq.Add("RefNo", transData.RefNo);
			dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
			dictReq.Add("PinPadIpPort", configData.PinPadIpPort);
			dictReq.Add("Frequency", "OneTime");
			// Added last, but it is the same TranType "Credit" entry that the sale void by record
			// number sends near its start.
			dictReq.Add("TranType", "Credit");

			return (XMLHelper.BuildXMLRequest(dictReq, "Transaction")).ToString();
		}

        /// <summary>
        /// Builds "AdjustByRecordNo" to change an existing record's amounts. It is the only builder
        /// that can send a real gratuity amount taken from transData.
        /// </summary>
        public static string GetAdjustByRecordNoRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData)
		{
			Dictionary<string, Object> dictReq = new Dictionary<string, Object>();
			Dictionary<string, Object> dictReq2 = new Dictionary<string, Object>();
			Dictionary<string, Object> dictReqAcct = new Dictionary<string, Object>();

			dictReq.Add("MerchantID", configData.MerchantId);
			dictReq.Add("TerminalID", configData.TerminalID);
			dictReq.Add("OperatorID", configData.OperatorID);
			dictReq.Add("UserTrace", configData.UserTrace);
			dictReq.Add("TranCode", "AdjustByRecordNo");
			dictReq.Add("SecureDevice", configData.SecureDevice);

			if (configData.PromptForManualEntry)
			{
				dictReqAcct.Add("AcctNo", "Prompt");
			}
			if (configData.PromptForManualEntry)
			{
				dictReq.Add("Account", dictReqAcct);
			}
			dictReq.Add("InvoiceNo", transData.InvoiceNo);
			dictReq.Add("RefNo", transData.RefNo);
			dictReq.Add("AuthCode", transData.AuthCode);
			dictReq2.Add("Purchase", transData.Amount);
			dictReq2.Add("Tax", transData.Tax);
			// Gratuity is always present in this request. Either the device is asked to prompt for
			// it, or transData.Gratuity is sent as given; for example, a stored tip value goes
			// straight through as the Gratuity entry.
			if (configData.PromptGratuity)
			{
				dictReq2.Add("Gratuity", "Prompt");
			}
			else
			{
				dictReq2.Add("Gratuity", transData.Gratuity);
			}
			if (configData.PromptCashBack)
			{
				dictReq2.Add("CashBack", "Prompt");
			}
			dictReq.Add("Amount", dictReq2);
			dictReq.Add("SequenceNo", "0010010000");
			dictReq.Add("RecordNo", transData.RecordNo);
			dictReq.Add("Frequency", "OneTime");
			dictReq.Add("AcqRefData", transData.AcqRefData);
			dictReq.Add("ProcessData", transData.ProcessData);
			dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
			dictReq.Add("PinPadIpPort", configData.PinPadIpPort);
			dictReq.Add("HostOrIP", configData.NetEPayServer);
			dictReq.Add("IpPort", configData.IpPort);
			dictReq.Add("ComPort", configData.ComPort);

			return (XMLHelper.BuildXMLRequest(dictReq, "Transaction")).ToString();
		}

		/// <summary>
		/// Builds "PreAuthCaptureByRecordNo" to settle a stored pre-authorization. The record and
		/// its references come from transData: RecordNo, AuthCode, AcqRefData and ProcessData,
		/// along with the final Purchase and Tax.
		/// </summary>
		public static string GetPreAuthCaptureByRecordNoRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData)
		{
			Dictionary<string, Object> dictReq = new Dictionary<string, Object>();
			Dictionary<string, Object> dictReq2 = new Dictionary<string, Object>();
			Dictionary<string, Object> dictReqAcct = new Dictionary<string, Object>();

			dictReq.Add("MerchantID", configData.MerchantId);
			dictReq.Add("TerminalID", configData.TerminalID);
			dictReq.Add("OperatorID", configData.OperatorID);
			dictReq.Add("UserTrace", configData.UserTrace);
			dictReq.Add("TranCode", "PreAuthCaptureByRecordNo");
			dictReq.Add("SecureDevice", configData.SecureDevice);

			if (configData.PromptForManualEntry)
			{
				dictReqAcct.Add("AcctNo", "Prompt");
			}
			if (configData.PromptForManualEntry)
			{
				dictReq.Add("Account", dictReqAcct);
			}
			dictReq.Add("InvoiceNo", transData.InvoiceNo);
			dictReq.Add("RefNo", transData.RefNo);
			dictReq.Add("AuthCode", transData.AuthCode);
			dictReq2.Add("Purchase", transData.Amount);
			dictReq2.Add("Tax", transData.Tax);
			if (configData.PromptGratuity)
			{
				dictReq2.Add("Gratuity", "Prompt");
			}
			if (configData.PromptCashBack)
			{
				dictReq2.Add("CashBack", "Prompt");
			}
			dictReq.Add("Amount", dictReq2);
			dictReq.Add("SequenceNo", "0010010000");
			dictReq.Add("RecordNo", transData.RecordNo);
			dictReq.Add("Frequency", "OneTime");
			dictReq.Add("AcqRefData", transData.AcqRefData);
			dictReq.Add("ProcessData", transData.ProcessData);
			dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
			dictReq.Add("PinPadIpPort", configData.PinPadIpPort);
			dictReq.Add("HostOrIP", configData.NetEPayServer);
			dictReq.Add("IpPort", configData.IpPort);
			dictReq.Add("ComPort", configData.ComPort);

			return (XMLHelper.BuildXMLRequest(dictReq, "Transaction")).ToString();
        }

        /// <summary>
        /// Builds the "BatchSummary" admin request from configuration only. Like the batch close,
        /// it carries no host, server port or COM port entries.
        /// </summary>
        public static string GetBatchSummaryRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXTransactionData transData)
        {
            Dictionary<string, Object> dictReq = new Dictionary<string, Object>();
           
            dictReq.Add("MerchantID", configData.MerchantId);
            dictReq.Add("TerminalID", configData.TerminalID);
            dictReq.Add("OperatorID", configData.OperatorID);
            dictReq.Add("UserTrace", configData.UserTrace);
            // Only the two batch builders and the two record-number voids add TranType; here it is
            // "Administrative".
            dictReq.Add("TranType", "Administrative");
            dictReq.Add("TranCode", "BatchSummary");
            dictReq.Add("SecureDevice", configData.SecureDevice);
            dictReq.Add("SequenceNo", "0010010000");
            dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
            dictReq.Add("PinPadIpPort", configData.PinPadIpPort);
            
            return (XMLHelper.BuildXMLRequest(dictReq, "Admin")).ToString();
        }

        /// <summary>
        /// Builds "BatchClose" from batch totals held in a WorldPayActiveXBatchSummaryData, not
        /// from transaction data.
        /// </summary>
        public static string GetBatchCloseRequest(WorldPayActiveXConfigurationData configData, WorldPayActiveXBatchSummaryData BatchData)
        {
            Dictionary<string, Object> dictReq = new Dictionary<string, Object>();
            
            dictReq.Add("MerchantID", configData.MerchantId);
            dictReq.Add("TerminalID", configData.TerminalID);
            dictReq.Add("OperatorID", configData.OperatorID);
            dictReq.Add("UserTrace", configData.UserTrace);
            dictReq.Add("TranType", "Administrative");
            dictReq.Add("TranCode", "BatchClose");
            dictReq.Add("SecureDevice", configData.SecureDevice);
            dictReq.Add("SequenceNo", "0010010000");
            // Batch number, item count, net total and each credit and debit purchase or return
            // count and amount are copied across unchanged; this code does not compute or check
            // any of them.
            dictReq.Add("BatchNo", BatchData.BatchNo);
            dictReq.Add("BatchItemCount", BatchData.BatchItemCount);
            dictReq.Add("NetBatchTotal", BatchData.NetBatchTotal);
            dictReq.Add("CreditPurchaseCount", BatchData.CreditPurchaseCount);
            dictReq.Add("CreditPurchaseAmount", BatchData.CreditPurchaseAmount);
            dictReq.Add("CreditReturnCount", BatchData.CreditReturnCount);
            dictReq.Add("CreditReturnAmount", BatchData.CreditReturnAmount);
            dictReq.Add("DebitPurchaseCount", BatchData.DebitPurchaseCount);
            dictReq.Add("DebitPurchaseAmount", BatchData.DebitPurchaseAmount);
            dictReq.Add("DebitReturnCount", BatchData.DebitReturnCount);
            dictReq.Add("DebitReturnAmount", BatchData.DebitReturnAmount);
            dictReq.Add("PinPadIpAddress", configData.PinPadIpAddress);
            dictReq.Add("PinPadIpPort", configData.PinPadIpPort);

           return (XMLHelper.BuildXMLRequest(dictReq, "Admin")).ToString();
        }
    }
}
