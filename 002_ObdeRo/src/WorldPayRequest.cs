/*
 * Turns configuration, transaction, card and batch values into request strings for a payment
 * server. Each static method fills a new Dictionary that maps element names to values, nests
 * further dictionaries for the Amount, Account and AVS groups, and passes it to
 * XMLHelper.BuildXMLRequest with a root name of either Admin or Transaction. The result is
 * returned through ToString. No state is kept between calls, because every builder allocates its
 * own dictionaries and reads only its arguments and fixed literals, so the builders impose no call
 * order among themselves. The builders that work by record number read transData.RecordNo, so the
 * caller must set it before calling them.
 */
using System.Collections.Generic;

/// <summary>
/// WorldPayRequest class with method definitions for generating XML request strings for payment server calls.
/// </summary>
public class WorldPayRequest
{
    #region CONSTRUCTOR

    /// <summary>
    /// Constructor that implements the WorldPayRequest
    /// </summary>
    public WorldPayRequest()
    {
    }
    #endregion

    #region XMLREQUEST

    #region DEVICE_REQUESTMETHODS

    /// <summary>
    /// Builds an Admin request whose TranCode is TestMode. Apart from the fixed TranCode and
    /// SequenceNo, every value comes from configData, so the result depends only on the
    /// configuration.
    /// </summary>
    public static string GetTestModeRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        // The collection initializer calls Add for each pair. A repeated key here would therefore
        // throw ArgumentException when the method runs, rather than overwrite the first value.
        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            {"TerminalID", configData.TerminalID},
            {"OperatorID", configData.OperatorID},
            {"UserTrace", configData.UserTrace},
            {"TranCode", "TestMode"},
            {"SecureDevice", configData.SecureDevice},
            {"SequenceNo", "0010010000"},
            {"TranDeviceID", configData.TranDeviceID},
            {"PinPadIpAddress", configData.PinPadIpAddress},
            {"PinPadIpPort", configData.PinPadIpPort},
            {"HostOrIP", configData.NetEPayServer},
            {"IpPort", configData.IpPort},
            {"ComPort", configData.ComPort} 
        };

        // BuildXMLRequest receives the flat dictionary and the root name Admin. Its result is
        // converted with ToString, so callers get text, not a document object.
        return XMLHelper.BuildXMLRequest(elements, "Admin").ToString();
    }

    /// <summary>
    /// Uses the same element set and root as the test-mode request; only TranCode differs, set to
    /// EMVParamDownload. A change to the shared connection fields must be made in both methods to
    /// keep them alike.
    /// </summary>
    public static string GetParamDownloadRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            {"TerminalID", configData.TerminalID},
            {"OperatorID", configData.OperatorID},
            {"UserTrace", configData.UserTrace},
            {"TranCode", "EMVParamDownload"},
            {"SecureDevice", configData.SecureDevice},
            {"SequenceNo", "0010010000"},
            {"TranDeviceID", configData.TranDeviceID},
            {"PinPadIpAddress", configData.PinPadIpAddress},
            {"PinPadIpPort", configData.PinPadIpPort},
            {"HostOrIP", configData.NetEPayServer},
            {"IpPort", configData.IpPort},
            {"ComPort", configData.ComPort} 
        };

        return XMLHelper.BuildXMLRequest(elements, "Admin").ToString();
    }

    /// <summary>
    /// Builds an Admin LoadParams request that carries only the terminal, operator, trace,
    /// secure-device, sequence and device-ID fields. Unlike the test-mode and parameter-download
    /// requests, it has no HostOrIP, IpPort, ComPort or pin pad address and port.
    /// </summary>
    public static string GetLoadParamRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            {"TerminalID", configData.TerminalID},
            {"OperatorID", configData.OperatorID},
            {"UserTrace", configData.UserTrace},
            {"TranCode", "LoadParams"},
            {"SecureDevice", configData.SecureDevice},
            {"SequenceNo", "0010010000"},
            {"TranDeviceID", configData.TranDeviceID} 
        };

        return XMLHelper.BuildXMLRequest(elements, "Admin").ToString();
    }

    /// <summary>
    /// Builds an EMVPadReset request under the Transaction root, not Admin. InvoiceNo and RefNo are
    /// both the fixed literal 1 and are not taken from transData.
    /// </summary>
    public static string GetPadResetRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            {"HostOrIP", configData.NetEPayServer},
            {"IpPort", configData.IpPort},
            {"TranCode", "EMVPadReset"},
            {"SecureDevice", configData.SecureDevice},
            {"ComPort",configData.ComPort},
            {"InvoiceNo", "1"},
            {"RefNo", "1"},
            {"SequenceNo", "0010010000"},
            {"UserTrace", configData.UserTrace},
            {"TranDeviceID", configData.TranDeviceID},
            {"OperatorID", configData.OperatorID},
            {"PinPadIpAddress", configData.PinPadIpAddress},
            {"PinPadIpPort", configData.PinPadIpPort}
        };

        // The Transaction root is used here even though TranCode names a pad operation, so this
        // request is wrapped differently from the other device-level builders above it.
        return XMLHelper.BuildXMLRequest(elements, "Transaction").ToString();
    }

    /// <summary>
    /// Builds an Admin ServerVersion request from configData. Its keys are those of the pad reset
    /// request minus InvoiceNo and RefNo, but it is wrapped in Admin rather than Transaction.
    /// </summary>
    public static string GetServerVersionRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            {"HostOrIP", configData.NetEPayServer},
            {"IpPort", configData.IpPort},
            {"TranCode", "ServerVersion"},
            {"SecureDevice", configData.SecureDevice},
            {"ComPort", configData.ComPort},
            {"SequenceNo", "0010010000"},
            {"UserTrace", configData.UserTrace},
            {"TranDeviceID", configData.TranDeviceID},
            {"OperatorID", configData.OperatorID},
            {"PinPadIpAddress", configData.PinPadIpAddress},
            {"PinPadIpPort", configData.PinPadIpPort}
        };

        return XMLHelper.BuildXMLRequest(elements, "Admin").ToString();
    }

    /// <summary>
    /// Builds an Admin GetDevicesInfo request. This builder and GetSignatureRequest2 are the only
    /// two that send POSPackageID. PinPadMACAddress, read from configData.MACAddress, appears here,
    /// in GetSignatureRequest2 and in GetVoidReturnByRecordNoRequest.
    /// </summary>
    public static string GetDeviceInfoRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            {"HostOrIP", configData.NetEPayServer},
            {"IpPort", configData.IpPort},
            {"UserTrace", configData.UserTrace},
            {"POSPackageID", "EMVUSClient:1.26"},
            {"TranCode", "GetDevicesInfo"},
            {"SecureDevice", configData.SecureDevice},
            {"ComPort", configData.ComPort},
            {"SequenceNo", "0010010000"},
            {"TranDeviceID", configData.TranDeviceID},
            {"PinPadIpAddress", configData.PinPadIpAddress},
            {"PinPadIpPort", configData.PinPadIpPort},
            {"PinPadMACAddress", configData.MACAddress}
        };

        return XMLHelper.BuildXMLRequest(elements, "Admin").ToString();
    }

    /// <summary>
    /// Builds a GetSignature request under the Transaction root that identifies the merchant
    /// through configData.MerchantId. It sends no TranDeviceID and no pin pad address or port, only
    /// the server connection, operator and trace fields.
    /// </summary>
    public static string GetSignatureRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            {"HostOrIP", configData.NetEPayServer},
            {"IpPort", configData.IpPort},
            {"MerchantID", configData.MerchantId},
            {"OperatorID", configData.OperatorID},
            {"UserTrace", configData.UserTrace},
            {"TranCode", "GetSignature"},
            {"SecureDevice", configData.SecureDevice},
            {"ComPort", configData.ComPort},
            {"SequenceNo", "0010010000"}
        };

        // GetSignatureRequest2 sends the same GetSignature TranCode but under Admin, so the root
        // name is the main difference a caller chooses between when picking one of the two.
        return XMLHelper.BuildXMLRequest(elements, "Transaction").ToString();
    }

    /// <summary>
    /// Variant of the signature request that adds POSPackageID, TranDeviceID, the pin pad address,
    /// port and MAC address, leaves out OperatorID, and is wrapped in Admin instead of Transaction.
    /// </summary>
    public static string GetSignatureRequest2(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            {"HostOrIP", configData.NetEPayServer},
            {"IpPort", configData.IpPort},
            {"MerchantID", configData.MerchantId},
            {"UserTrace", configData.UserTrace},
            {"POSPackageID", "EMVUSClient:1.26"},
            {"TranCode", "GetSignature"},
            {"SecureDevice", configData.SecureDevice},
            {"ComPort", configData.ComPort},
            {"SequenceNo", "0010010000"},
            {"TranDeviceID", configData.TranDeviceID},
            {"PinPadIpAddress", configData.PinPadIpAddress},
            {"PinPadIpPort", configData.PinPadIpPort},
            {"PinPadMACAddress", configData.MACAddress}
        };

        return XMLHelper.BuildXMLRequest(elements, "Admin").ToString();
    }

#endregion

    #region TRANSACTION_REQUESTMETHODS

    /// <summary>
    /// Builds an EMVPreAuth request with CardType always fixed to Credit. Optional parts depend on
    /// configData flags: cardholder-name collection, a prompted account number, prompted gratuity
    /// and cash back inside the Amount group, duplicate override, and partial-auth allowance.
    /// Purchase and Tax always come from transData. RecordNo is the literal RecordNumberRequested,
    /// not a stored record number.
    /// </summary>
    public static string GetPreAuthRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        // amounts and accounts are filled on their own and later stored as values under the Amount
        // and Account keys, so they become nested values of the element dictionary.
        Dictionary<string, object> amounts = new Dictionary<string, object>();
        Dictionary<string, object> accounts = new Dictionary<string, object>();
        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            { "TerminalID", configData.TerminalID},
            { "OperatorID", configData.OperatorID},
            { "UserTrace", configData.UserTrace},
            { "TranCode", "EMVPreAuth"},
            { "CardType", "Credit"},
        };
        if (configData.CollectName)
        {
            // As in the Sale and ZeroAuth builders, CollectData asks the device to collect the
            // cardholder name.
            elements.Add("CollectData", "CardholderName");
        }
        elements.Add("SecureDevice", configData.SecureDevice);
        // When PromptForManualEntry is set, accounts receives AcctNo=Prompt and is then attached
        // as Account. When the flag is clear, accounts stays empty and is never added, so no
        // Account key is sent.
        if (configData.PromptForManualEntry)
        {
            accounts.Add("AcctNo", "Prompt");
        }
        if (configData.PromptForManualEntry)
        {
            elements.Add("Account", accounts);
        }
        elements.Add("InvoiceNo", transData.InvoiceNo);
        elements.Add("RefNo", transData.RefNo);
        amounts.Add("Purchase", transData.Amount);
        amounts.Add("Tax", transData.Tax);
        // Gratuity and CashBack are sent as the word Prompt, not as amounts. With both flags set,
        // the Amount group holds Purchase, Tax, Gratuity and CashBack; with neither set, it holds
        // only Purchase and Tax.
        if (configData.PromptGratuity)
        {
            amounts.Add("Gratuity", "Prompt");
        }
        if (configData.PromptCashBack)
        {
            amounts.Add("CashBack", "Prompt");
        }
        // The dictionary is stored by reference, so the Amount group is complete only because
        // every optional entry is added before this line. Any Add to amounts after this point
        // would still change the request.
        elements.Add("Amount", amounts);
        elements.Add("SequenceNo", "0010010000");
        // Duplicate=Override and PartialAuth=Allow are each added only when their flag is set. A
        // clear flag leaves the key out entirely instead of sending a false value.
        if (configData.Override)
        {
            elements.Add("Duplicate", "Override");
        }
        if (configData.AllowPartialAuth)
        {
            elements.Add("PartialAuth", "Allow");
        }
        // RecordNumberRequested is a literal request value, not a record number. The builders that
        // work by record number send transData.RecordNo instead.
        elements.Add("RecordNo", "RecordNumberRequested");
        elements.Add("Frequency", "OneTime");
        elements.Add("TranDeviceID", configData.TranDeviceID);
        elements.Add("PinPadIpAddress", configData.PinPadIpAddress);
        elements.Add("PinPadIpPort", configData.PinPadIpPort);
        elements.Add("HostOrIP", configData.NetEPayServer);
        elements.Add("IpPort", configData.IpPort);
        elements.Add("ComPort", configData.ComPort);
        return XMLHelper.BuildXMLRequest(elements, "Transaction").ToString();
    }

    /// <summary>
    /// Builds an EMVVoiceAuth request whose AuthCode comes from the VoiceAuthCode argument, not
    /// transData.AuthCode, so a code held outside the transaction data can be passed in directly.
    /// Only PromptForManualEntry changes its shape; no gratuity, cash back, override or
    /// partial-auth element is ever added.
    /// </summary>
    public static string GetVoiceAuthRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData, string VoiceAuthCode)
    {
        Dictionary<string, object> amounts = new Dictionary<string, object>();
        Dictionary<string, object> accounts = new Dictionary<string, object>();
        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            { "TerminalID", configData.TerminalID},
            { "OperatorID", configData.OperatorID},
            { "UserTrace", configData.UserTrace},
            { "TranCode", "EMVVoiceAuth"},
            { "SecureDevice", configData.SecureDevice},
        };
        if (configData.PromptForManualEntry)
        {
            accounts.Add("AcctNo", "Prompt");
        }
        if (configData.PromptForManualEntry)
        {
            elements.Add("Account", accounts);
        }
        elements.Add("InvoiceNo", transData.InvoiceNo);
        elements.Add("RefNo", transData.RefNo);
        elements.Add("AuthCode", VoiceAuthCode);
        amounts.Add("Purchase", transData.Amount);
        amounts.Add("Tax", transData.Tax);

        elements.Add("Amount", amounts);
        elements.Add("SequenceNo", "0010010000");
        elements.Add("TranDeviceID", configData.TranDeviceID);
        elements.Add("PinPadIpAddress", configData.PinPadIpAddress);
        elements.Add("PinPadIpPort", configData.PinPadIpPort);
        elements.Add("HostOrIP", configData.NetEPayServer);
        elements.Add("IpPort", configData.IpPort);
        elements.Add("ComPort", configData.ComPort);
        elements.Add("RecordNo", "RecordNumberRequested");
        elements.Add("Frequency", "OneTime");
        return XMLHelper.BuildXMLRequest(elements, "Transaction").ToString();
    }

    /// <summary>
    /// Builds an EMVZeroAuth request from configData flags and transData. Purchase and Tax are
    /// copied from transData as given, so the caller decides what amount the request carries.
    /// AuthCode is read from transData.AuthCode.
    /// </summary>
    public static string GetZeroAuthRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        Dictionary<string, object> amounts = new Dictionary<string, object>();
        Dictionary<string, object> accounts = new Dictionary<string, object>();
        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            { "TerminalID", configData.TerminalID},
            { "OperatorID", configData.OperatorID},
            { "UserTrace", configData.UserTrace},
            { "TranCode", "EMVZeroAuth"},
            { "SecureDevice", configData.SecureDevice},
        };
        if (configData.CollectName)
        {
            elements.Add("CollectData", "CardholderName");
        }
        if (configData.PromptForManualEntry)
        {
            accounts.Add("AcctNo", "Prompt");
        }

        if (configData.PromptForManualEntry)
        {
            elements.Add("Account", accounts);
        }
        elements.Add("InvoiceNo", transData.InvoiceNo);
        elements.Add("RefNo", transData.RefNo);
        elements.Add("AuthCode", transData.AuthCode);
        amounts.Add("Purchase", transData.Amount);
        amounts.Add("Tax", transData.Tax);
        elements.Add("Amount", amounts);
        elements.Add("SequenceNo", "0010010000");
        elements.Add("RecordNo", "RecordNumberRequested");
        elements.Add("Frequency", "OneTime");
        elements.Add("TranDeviceID", configData.TranDeviceID);
        elements.Add("PinPadIpAddress", configData.PinPadIpAddress);
        elements.Add("PinPadIpPort", configData.PinPadIpPort);
        elements.Add("HostOrIP", configData.NetEPayServer);
        elements.Add("IpPort", configData.IpPort);
        elements.Add("ComPort", configData.ComPort);
        return XMLHelper.BuildXMLRequest(elements, "Transaction").ToString();
    }

    /// <summary>
    /// Builds the same EMVZeroAuth TranCode from keyed card details instead of device prompts.
    /// CardType, CollectData, AcctNo and the AVS Address and Zip all come from cardData. The
    /// CollectName and PromptForManualEntry flags are not read, so Account and AVS are always
    /// present.
    /// </summary>
    public static string GetZeroAuthRequestManually(WorldPayConfigurationData configData, WorldPayTransactionData transData, WorldPayCardData cardData)
    {
        Dictionary<string, object> amounts = new Dictionary<string, object>();
        Dictionary<string, object> accounts = new Dictionary<string, object>();
        Dictionary<string, object> AVS = new Dictionary<string, object>();
        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            { "TerminalID", configData.TerminalID},
            { "OperatorID", configData.OperatorID},
            { "UserTrace", configData.UserTrace},
            { "TranCode", "EMVZeroAuth"},
            { "SecureDevice", configData.SecureDevice},
            { "CardType", cardData.CardType},
            { "CollectData", cardData.CardHolderName}
        };
        accounts.Add("AcctNo", cardData.CardNo);
        elements.Add("Account", accounts);
        // AVS groups the address and zip from cardData into a nested dictionary under the AVS key,
        // built the same way as the Amount and Account groups.
        AVS.Add("Address", cardData.Address);
        AVS.Add("Zip", cardData.ZipCode);
        elements.Add("AVS", AVS);
        elements.Add("InvoiceNo", transData.InvoiceNo);
        elements.Add("RefNo", transData.RefNo);
        elements.Add("AuthCode", transData.AuthCode);
        amounts.Add("Purchase", transData.Amount);
        amounts.Add("Tax", transData.Tax);

        elements.Add("Amount", amounts);
        elements.Add("SequenceNo", "0010010000");
        elements.Add("RecordNo", "RecordNumberRequested");
        elements.Add("Frequency", "OneTime");
        elements.Add("TranDeviceID", configData.TranDeviceID);
        elements.Add("PinPadIpAddress", configData.PinPadIpAddress);
        elements.Add("PinPadIpPort", configData.PinPadIpPort);
        elements.Add("HostOrIP", configData.NetEPayServer);
        elements.Add("IpPort", configData.IpPort);
        elements.Add("ComPort", configData.ComPort);
        return XMLHelper.BuildXMLRequest(elements, "Transaction").ToString();
    }

    /// <summary>
    /// Builds an EMVSale request. Its connection fields are set in the initializer and its optional
    /// elements follow configData flags. Every optional element is added with Dictionary.Add, so
    /// flags that target the same key must not both be set. DemandCredit with DemandDebit repeats
    /// CardType, and PromptGratuity with PrintBlankTipLine repeats Gratuity; either pair makes Add
    /// throw ArgumentException before any XML is built.
    /// </summary>
    public static string GetSaleRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        Dictionary<string, object> amounts = new Dictionary<string, object>();
        Dictionary<string, object> accounts = new Dictionary<string, object>();
        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            {"HostOrIP", configData.NetEPayServer},
            {"IpPort", configData.IpPort},
            {"TranDeviceID", configData.TranDeviceID},
            {"OperatorID", configData.OperatorID},
            {"UserTrace", configData.UserTrace},
            {"PinPadIpAddress", configData.PinPadIpAddress},
            {"PinPadIpPort", configData.PinPadIpPort},
            { "TranCode", "EMVSale"},
            { "SecureDevice", configData.SecureDevice},
            {"ComPort", configData.ComPort}
        };
        if (configData.CollectName)
        {
            elements.Add("CollectData", "CardholderName");
        }
        if (configData.PromptForManualEntry)
        {
            accounts.Add("AcctNo", "Prompt");
            elements.Add("Account", accounts);
        }
        // With neither DemandCredit nor DemandDebit set, no CardType element is sent at all,
        // unlike the pre-auth request, which always sends Credit.
        if (configData.DemandCredit)
        {
            elements.Add("CardType", "Credit");

        }
        if (configData.DemandDebit)
        {
            elements.Add("CardType", "Debit");

        }
        // SuppressAmt adds OKAmount=DisAllow. No other builder in this class sends OKAmount.
        if (configData.SuppressAmt)
        {
            elements.Add("OKAmount", "DisAllow");
        }
        elements.Add("InvoiceNo", transData.InvoiceNo);
        elements.Add("RefNo", transData.RefNo);
        amounts.Add("Purchase", transData.Amount);
        amounts.Add("Tax", transData.Tax);
        if (configData.PromptGratuity)
        {
            amounts.Add("Gratuity", "Prompt");
        }
        // PrintBlankTipLine writes the same Gratuity key that PromptGratuity does, but with the
        // value PrintBlankLine, so exactly one of the two flags may be set for a given call.
        if (configData.PrintBlankTipLine)
        {
            amounts.Add("Gratuity", "PrintBlankLine");
        }
        // With PromptCashBack set, the group gains both CashBack=Prompt and MaximumCashBack from
        // configData.MaxCashBack. A Sale's Amount group can therefore hold up to five entries:
        // Purchase, Tax, Gratuity, CashBack and MaximumCashBack.
        if (configData.PromptCashBack)
        {
            amounts.Add("CashBack", "Prompt");
            amounts.Add("MaximumCashBack", configData.MaxCashBack);
        }

        elements.Add("Amount", amounts);
        if (configData.Override)
        {
            elements.Add("Duplicate", "Override");
        }

        elements.Add("SequenceNo", "0010010000");
        elements.Add("RecordNo", "RecordNumberRequested");
        if (configData.AllowPartialAuth)
        {
            elements.Add("PartialAuth", "Allow");
        }
        elements.Add("Frequency", "OneTime");
        return XMLHelper.BuildXMLRequest(elements, "Transaction").ToString();
    }

    /// <summary>
    /// Builds an EMVVoidSale request that sends AuthCode, AcqRefData and ProcessData from transData
    /// alongside the invoice and reference numbers. These must already be set on transData. The
    /// Amount group holds only Purchase, with no Tax.
    /// </summary>
    public static string GetVoidSaleRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        Dictionary<string, object> amounts = new Dictionary<string, object>();
        Dictionary<string, object> accounts = new Dictionary<string, object>();
        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            { "TerminalID", configData.TerminalID},
            { "OperatorID", configData.OperatorID},
            { "UserTrace", configData.UserTrace},
            { "TranCode", "EMVVoidSale"},
            { "SecureDevice", configData.SecureDevice},
        };
        if (configData.PromptForManualEntry)
        {
            accounts.Add("AcctNo", "Prompt");
        }
        if (configData.PromptForManualEntry)
        {
            elements.Add("Account", accounts);
        }
        elements.Add("InvoiceNo", transData.InvoiceNo);
        elements.Add("RefNo", transData.RefNo);
        elements.Add("AuthCode", transData.AuthCode);
        amounts.Add("Purchase", transData.Amount);
        elements.Add("Amount", amounts);
        elements.Add("SequenceNo", "0010010000");
        // AcqRefData and ProcessData are passed through from transData as they stand; this method
        // neither checks nor alters them.
        elements.Add("AcqRefData", transData.AcqRefData);
        elements.Add("ProcessData", transData.ProcessData);
        elements.Add("TranDeviceID", configData.TranDeviceID);
        elements.Add("PinPadIpAddress", configData.PinPadIpAddress);
        elements.Add("PinPadIpPort", configData.PinPadIpPort);
        elements.Add("HostOrIP", configData.NetEPayServer);
        elements.Add("IpPort", configData.IpPort);
        elements.Add("ComPort", configData.ComPort);
        elements.Add("RecordNo", "RecordNumberRequested");
        elements.Add("Frequency", "OneTime");
        return XMLHelper.BuildXMLRequest(elements, "Transaction").ToString();
    }

    /// <summary>
    /// Builds a SaleByRecordNo request that sends transData.RecordNo, so no Account or CollectData
    /// element is added and RecordNo must hold a stored value before the call. The Override and
    /// AllowPartialAuth flags behave as in the Sale builder.
    /// </summary>
    public static string GetSaleByRecordNoRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        Dictionary<string, object> amounts = new Dictionary<string, object>();

        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            { "TerminalID", configData.TerminalID},
            { "OperatorID", configData.OperatorID},
            { "UserTrace", configData.UserTrace},
            { "TranCode", "SaleByRecordNo"},
        };
        elements.Add("InvoiceNo", transData.InvoiceNo);
        elements.Add("RefNo", transData.RefNo);
        amounts.Add("Purchase", transData.Amount);
        amounts.Add("Tax", transData.Tax);

        elements.Add("Amount", amounts);
        if (configData.Override)
        {
            elements.Add("Duplicate", "Override");
        }
        if (configData.AllowPartialAuth)
        {
            elements.Add("PartialAuth", "Allow");
        }
        // transData.RecordNo replaces the RecordNumberRequested literal used by the card-present
        // builders. A null value would be stored as is, since a Dictionary accepts null values.
        elements.Add("RecordNo", transData.RecordNo);
        elements.Add("Frequency", "OneTime");
        elements.Add("SecureDevice", configData.SecureDevice);
        elements.Add("SequenceNo", "0010010000");
        elements.Add("TranDeviceID", configData.TranDeviceID);
        elements.Add("PinPadIpAddress", configData.PinPadIpAddress);
        elements.Add("PinPadIpPort", configData.PinPadIpPort);
        elements.Add("HostOrIP", configData.NetEPayServer);
        elements.Add("IpPort", configData.IpPort);
        elements.Add("ComPort", configData.ComPort);
        return XMLHelper.BuildXMLRequest(elements, "Transaction").ToString();
    }

    /// <summary>
    /// Builds a VoidSaleByRecordNo request with TranType fixed to Credit. It combines the stored
    /// RecordNo with AuthCode, AcqRefData and ProcessData from transData, and sends
    /// PartialAuth=Allow when configData.AllowPartialAuth is set.
    /// </summary>
    public static string GetVoidSaleByRecordNoRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        Dictionary<string, object> amounts = new Dictionary<string, object>();
        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            { "TerminalID", configData.TerminalID},
            { "OperatorID", configData.OperatorID},
            { "UserTrace", configData.UserTrace},
            { "TranCode", "VoidSaleByRecordNo"},
            { "TranType", "Credit"},
        };
        elements.Add("InvoiceNo", transData.InvoiceNo);
        elements.Add("RefNo", transData.RefNo);
        elements.Add("AuthCode", transData.AuthCode);
        amounts.Add("Purchase", transData.Amount);
        amounts.Add("Tax", transData.Tax);

        elements.Add("Amount", amounts);
        elements.Add("SequenceNo", "0010010000");
        if (configData.AllowPartialAuth)
        {
            elements.Add("PartialAuth", "Allow");
        }
        elements.Add("RecordNo", transData.RecordNo);
        elements.Add("Frequency", "OneTime");
        elements.Add("AcqRefData", transData.AcqRefData);
        elements.Add("ProcessData", transData.ProcessData);
        elements.Add("SecureDevice", configData.SecureDevice);
        elements.Add("TranDeviceID", configData.TranDeviceID);
        elements.Add("PinPadIpAddress", configData.PinPadIpAddress);
        elements.Add("PinPadIpPort", configData.PinPadIpPort);
        elements.Add("HostOrIP", configData.NetEPayServer);
        elements.Add("IpPort", configData.IpPort);
        elements.Add("ComPort", configData.ComPort);
        return XMLHelper.BuildXMLRequest(elements, "Transaction").ToString();
    }

    /// <summary>
    /// Builds an EMVReturn request whose Amount group starts with Purchase only, so Tax is never
    /// sent. Gratuity and CashBack may be added as Prompt by the same flags as in the pre-auth
    /// request.
    /// </summary>
    public static string GetReturnRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        Dictionary<string, object> amounts = new Dictionary<string, object>();
        Dictionary<string, object> accounts = new Dictionary<string, object>();

        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            { "TerminalID", configData.TerminalID},
            { "OperatorID", configData.OperatorID},
            { "UserTrace", configData.UserTrace},
            { "TranCode", "EMVReturn"},
            { "SecureDevice", configData.SecureDevice},
        };
        if (configData.PromptForManualEntry)
        {
            accounts.Add("AcctNo", "Prompt");
        }
        if (configData.PromptForManualEntry)
        {
            elements.Add("Account", accounts);
        }
        amounts.Add("Purchase", transData.Amount);
        if (configData.Override)
        {
            elements.Add("Duplicate", "Override");
        }
        if (configData.PromptGratuity)
        {
            amounts.Add("Gratuity", "Prompt");
        }
        if (configData.PromptCashBack)
        {
            amounts.Add("CashBack", "Prompt");
        }
        elements.Add("Amount", amounts);
        elements.Add("SequenceNo", "0010010000");
        elements.Add("RecordNo", "RecordNumberRequested");
        elements.Add("Frequency", "OneTime");
        elements.Add("HostOrIP", configData.NetEPayServer);
        elements.Add("IpPort", configData.IpPort);
        elements.Add("ComPort", configData.ComPort);
        elements.Add("InvoiceNo", transData.InvoiceNo);
        elements.Add("RefNo", transData.RefNo);
        elements.Add("TranDeviceID", configData.TranDeviceID);
        elements.Add("PinPadIpAddress", configData.PinPadIpAddress);
        elements.Add("PinPadIpPort", configData.PinPadIpPort);
        return XMLHelper.BuildXMLRequest(elements, "Transaction").ToString();
    }

    /// <summary>
    /// Builds an EMV return void. AuthCode, AcqRefData and ProcessData are read from transData.
    /// </summary>
    public static string GetVoidReturnRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        // Shares the Return request's handling of Account, Duplicate, Gratuity and CashBack. It
        // differs in TranCode and in also sending AcqRefData, ProcessData and AuthCode from
        // transData.
        Dictionary<string, object> amounts = new Dictionary<string, object>();
        Dictionary<string, object> accounts = new Dictionary<string, object>();

        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            { "TerminalID", configData.TerminalID},
            { "OperatorID", configData.OperatorID},
            { "UserTrace", configData.UserTrace},
            { "TranCode", "EMVVoidReturn"},
            { "SecureDevice", configData.SecureDevice},
        };
        if (configData.PromptForManualEntry)
        {
            accounts.Add("AcctNo", "Prompt");
        }
        if (configData.PromptForManualEntry)
        {
            elements.Add("Account", accounts);
        }
        amounts.Add("Purchase", transData.Amount);
        if (configData.Override)
        {
            elements.Add("Duplicate", "Override");
        }
        if (configData.PromptGratuity)
        {
            amounts.Add("Gratuity", "Prompt");
        }
        if (configData.PromptCashBack)
        {
            amounts.Add("CashBack", "Prompt");
        }
        elements.Add("Amount", amounts);
        elements.Add("SequenceNo", "0010010000");
        elements.Add("AcqRefData", transData.AcqRefData);
        elements.Add("ProcessData", transData.ProcessData);
        elements.Add("HostOrIP", configData.NetEPayServer);
        elements.Add("IpPort", configData.IpPort);
        elements.Add("ComPort", configData.ComPort);
        elements.Add("InvoiceNo", transData.InvoiceNo);
        elements.Add("RefNo", transData.RefNo);
        elements.Add("TranDeviceID", configData.TranDeviceID);
        elements.Add("PinPadIpAddress", configData.PinPadIpAddress);
        elements.Add("PinPadIpPort", configData.PinPadIpPort);
        elements.Add("AuthCode", transData.AuthCode);
        elements.Add("RecordNo", "RecordNumberRequested");
        elements.Add("Frequency", "OneTime");

        return XMLHelper.BuildXMLRequest(elements, "Transaction").ToString();
    }

    /// <summary>
    /// Builds a ReturnByRecordNo request from the stored transData.RecordNo, with only Purchase in
    /// the Amount group. Duplicate=Override follows configData.Override.
    /// </summary>
    public static string GetReturnByRecordNoRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        Dictionary<string, object> amounts = new Dictionary<string, object>();
        Dictionary<string, object> accounts = new Dictionary<string, object>();
        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            { "TerminalID", configData.TerminalID},
            { "OperatorID", configData.OperatorID},
            { "UserTrace", configData.UserTrace},
            { "TranCode", "ReturnByRecordNo"},
            { "SecureDevice", configData.SecureDevice},
        };
        if (configData.PromptForManualEntry)
        {
            elements.Add("Account", accounts);
        }
        amounts.Add("Purchase", transData.Amount);
        if (configData.Override)
        {
            elements.Add("Duplicate", "Override");
        }
        elements.Add("Amount", amounts);
        elements.Add("SequenceNo", "0010010000");
        elements.Add("RecordNo", transData.RecordNo);
        elements.Add("Frequency", "OneTime");
        elements.Add("HostOrIP", configData.NetEPayServer);
        elements.Add("IpPort", configData.IpPort);
        elements.Add("ComPort", configData.ComPort);
        elements.Add("InvoiceNo", transData.InvoiceNo);
        elements.Add("RefNo", transData.RefNo);
        elements.Add("TranDeviceID", configData.TranDeviceID);
        elements.Add("PinPadIpAddress", configData.PinPadIpAddress);
        elements.Add("PinPadIpPort", configData.PinPadIpPort);
        return XMLHelper.BuildXMLRequest(elements, "Transaction").ToString();
    }

    /// <summary>
    /// Builds a VoidReturnByRecordNo request in which every key is unconditional except
    /// PartialAuth. TranType is fixed to Credit. Among the transaction builders, only this one
    /// sends PinPadMACAddress from configData.MACAddress.
    /// </summary>
    public static string GetVoidReturnByRecordNoRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        Dictionary<string, object> amounts = new Dictionary<string, object>();
        Dictionary<string, object> accounts = new Dictionary<string, object>();

        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            { "TerminalID", configData.TerminalID},
            { "OperatorID", configData.OperatorID},
            { "UserTrace", configData.UserTrace},
            { "TranCode", "VoidReturnByRecordNo"},
            { "SecureDevice", configData.SecureDevice},
        };
        elements.Add("AuthCode", transData.AuthCode);
        amounts.Add("Purchase", transData.Amount);
        elements.Add("Amount", amounts);
        elements.Add("SequenceNo", "0010010000");
        if (configData.AllowPartialAuth)
        {
            elements.Add("PartialAuth", "Allow");
        }
        elements.Add("AcqRefData", transData.AcqRefData);
        elements.Add("ProcessData", transData.ProcessData);
        elements.Add("RecordNo", transData.RecordNo);
        elements.Add("HostOrIP", configData.NetEPayServer);
        elements.Add("IpPort", configData.IpPort);
        elements.Add("ComPort", configData.ComPort);
        elements.Add("InvoiceNo", transData.InvoiceNo);
        elements.Add("RefNo", transData.RefNo);
        elements.Add("TranDeviceID", configData.TranDeviceID);
        elements.Add("PinPadIpAddress", configData.PinPadIpAddress);
        elements.Add("PinPadIpPort", configData.PinPadIpPort);
        elements.Add("Frequency", "OneTime");
        elements.Add("TranType", "Credit");
        elements.Add("PinPadMACAddress", configData.MACAddress);
        return XMLHelper.BuildXMLRequest(elements, "Transaction").ToString();
    }

    /// <summary>
    /// Builds an AdjustByRecordNo request whose Amount group always contains Gratuity: the literal
    /// Prompt when PromptGratuity is set, otherwise transData.Gratuity. For example, with prompting
    /// off, Amount 20.00, Tax 1.50 and Gratuity 3.00 on transData, the group holds Purchase 20.00,
    /// Tax 1.50 and Gratuity 3.00.
    /// </summary>
    public static string GetAdjustByRecordNoRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        Dictionary<string, object> amounts = new Dictionary<string, object>();
        Dictionary<string, object> accounts = new Dictionary<string, object>();
        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            { "TerminalID", configData.TerminalID},
            { "OperatorID", configData.OperatorID},
            { "UserTrace", configData.UserTrace},
            { "TranCode", "AdjustByRecordNo"},
            { "SecureDevice", configData.SecureDevice},
        };
        if (configData.PromptForManualEntry)
        {
            accounts.Add("AcctNo", "Prompt");
        }
        if (configData.PromptForManualEntry)
        {
            elements.Add("Account", accounts);
        }
        elements.Add("InvoiceNo", transData.InvoiceNo);
        elements.Add("RefNo", transData.RefNo);
        elements.Add("AuthCode", transData.AuthCode);
        amounts.Add("Purchase", transData.Amount);
        amounts.Add("Tax", transData.Tax);
        // This is the only builder in the class that reads transData.Gratuity. The if and else
        // branches write the same key, so exactly one Gratuity entry is added on either path and
        // Add cannot throw here.
        if (configData.PromptGratuity)
        {
            amounts.Add("Gratuity", "Prompt");
        }
        else
        {
            amounts.Add("Gratuity", transData.Gratuity);
        }
        if (configData.PromptCashBack)
        {
            amounts.Add("CashBack", "Prompt");
        }

        elements.Add("Amount", amounts);
        elements.Add("SequenceNo", "0010010000");
        elements.Add("RecordNo", transData.RecordNo);
        elements.Add("Frequency", "OneTime");
        elements.Add("AcqRefData", transData.AcqRefData);
        elements.Add("ProcessData", transData.ProcessData);
        elements.Add("TranDeviceID", configData.TranDeviceID);
        elements.Add("PinPadIpAddress", configData.PinPadIpAddress);
        elements.Add("PinPadIpPort", configData.PinPadIpPort);
        elements.Add("HostOrIP", configData.NetEPayServer);
        elements.Add("IpPort", configData.IpPort);
        elements.Add("ComPort", configData.ComPort);
        return XMLHelper.BuildXMLRequest(elements, "Transaction").ToString();
    }

    /// <summary>
    /// Builds a PreAuthCaptureByRecordNo request that sends transData.RecordNo with AuthCode,
    /// AcqRefData and ProcessData from transData. Gratuity and CashBack are added only as Prompt
    /// values, following the same flags as the pre-auth request.
    /// </summary>
    public static string GetPreAuthCaptureByRecordNoRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        Dictionary<string, object> amounts = new Dictionary<string, object>();
        Dictionary<string, object> accounts = new Dictionary<string, object>();
        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            { "TerminalID", configData.TerminalID},
            { "OperatorID", configData.OperatorID},
            { "UserTrace", configData.UserTrace},
            { "TranCode", "PreAuthCaptureByRecordNo"},
            { "SecureDevice", configData.SecureDevice},
        };

        if (configData.PromptForManualEntry)
        {
            accounts.Add("AcctNo", "Prompt");
        }
        if (configData.PromptForManualEntry)
        {
            elements.Add("Account", accounts);
        }
        elements.Add("InvoiceNo", transData.InvoiceNo);
        elements.Add("RefNo", transData.RefNo);
        elements.Add("AuthCode", transData.AuthCode);
        amounts.Add("Purchase", transData.Amount);
        amounts.Add("Tax", transData.Tax);
        if (configData.PromptGratuity)
        {
            amounts.Add("Gratuity", "Prompt");
        }
        if (configData.PromptCashBack)
        {
            amounts.Add("CashBack", "Prompt");
        }

        elements.Add("Amount", amounts);
        elements.Add("SequenceNo", "0010010000");
        elements.Add("RecordNo", transData.RecordNo);
        elements.Add("Frequency", "OneTime");
        elements.Add("AcqRefData", transData.AcqRefData);
        elements.Add("ProcessData", transData.ProcessData);
        elements.Add("TranDeviceID", configData.TranDeviceID);
        elements.Add("PinPadIpAddress", configData.PinPadIpAddress);
        elements.Add("PinPadIpPort", configData.PinPadIpPort);
        elements.Add("HostOrIP", configData.NetEPayServer);
        elements.Add("IpPort", configData.IpPort);
        elements.Add("ComPort", configData.ComPort);
        return XMLHelper.BuildXMLRequest(elements, "Transaction").ToString();
    }


     /// <summary>
     /// Builds an Admin BatchSummary request with TranType Administrative. It sends no HostOrIP,
     /// IpPort or ComPort, only the terminal identity, secure device, sequence number and the pin
     /// pad device ID, address and port.
     /// </summary>
     public static string GetBatchSummaryRequest(WorldPayConfigurationData configData, WorldPayTransactionData transData)
    {
        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            {"TerminalID", configData.TerminalID},
            {"OperatorID", configData.OperatorID},
            {"UserTrace", configData.UserTrace},
            {"TranType", "Administrative"},
            {"TranCode", "BatchSummary"},
            {"SecureDevice", configData.SecureDevice},
            {"SequenceNo", "0010010000"},
            {"TranDeviceID", configData.TranDeviceID},
            {"PinPadIpAddress", configData.PinPadIpAddress},
            {"PinPadIpPort", configData.PinPadIpPort}
        };

        return XMLHelper.BuildXMLRequest(elements, "Admin").ToString();
    }

    /// <summary>
    /// Builds an Admin BatchClose request that copies eleven batch fields from BatchData unchanged:
    /// the batch number, item count, net total, and the credit and debit purchase and return counts
    /// and amounts. These must be filled on BatchData before the call. configData supplies identity
    /// and pin pad fields as in the summary request.
    /// </summary>
    public static string GetBatchCloseRequest(WorldPayConfigurationData configData, WorldPayBatchSummaryData BatchData)
    {
        Dictionary<string, object> elements = new Dictionary<string, object>()
        {
            {"TerminalID", configData.TerminalID},
            {"OperatorID", configData.OperatorID},
            {"UserTrace", configData.UserTrace},
            {"TranType", "Administrative"},
            {"TranCode", "BatchClose"},
            {"SecureDevice", configData.SecureDevice},
            {"SequenceNo", "0010010000"},
            {"BatchNo", BatchData.BatchNo},
            {"BatchItemCount", BatchData.BatchItemCount},
            {"NetBatchTotal", BatchData.NetBatchTotal},
            {"CreditPurchaseCount", BatchData.CreditPurchaseCount},
            {"CreditPurchaseAmount", BatchData.CreditPurchaseAmount},
            {"CreditReturnCount", BatchData.CreditReturnCount},
            {"CreditReturnAmount", BatchData.CreditReturnAmount},
            {"DebitPurchaseCount", BatchData.DebitPurchaseCount},
            {"DebitPurchaseAmount", BatchData.DebitPurchaseAmount},
            {"DebitReturnCount",BatchData.DebitReturnCount},
            {"DebitReturnAmount",BatchData.DebitReturnAmount},
            {"TranDeviceID", configData.TranDeviceID},
            {"PinPadIpAddress", configData.PinPadIpAddress},
            {"PinPadIpPort", configData.PinPadIpPort}
        };

        // Like the summary request, this uses the Admin root, whereas every builder from the
        // pre-auth request through the capture request uses Transaction.
        return XMLHelper.BuildXMLRequest(elements, "Admin").ToString();
    }

    #endregion

    #endregion
}
