/// <summary>
/// Values of one card transaction passed to the WorldPayRequest builders. The later calls (void,
/// by record number, adjust, capture) fill them from the previous reply. Amounts are text in
/// "0.00" form.
/// </summary>
public class WorldPayTransactionData
{
    public string InvoiceNo;
    public string RefNo;
    public string Amount;
    public string Tax = "0.00";
    public string Gratuity;
    public string CardholderName;
    public string AuthCode;
    public string AcqRefData;
    public string ProcessData;
    public string RecordNo;
}

/// <summary>
/// Card details for keyed (voice, zero-auth) requests.
/// </summary>
public class WorldPayCardData
{
    public string CardType;
    public string CardHolderName;
    public string CardNo;
    public string ZipCode;
    public string Address;
}

/// <summary>
/// Totals from a BatchSummary reply, passed on to BatchClose.
/// </summary>
public class WorldPayBatchSummaryData
{
    public string BatchNo;
    public string BatchItemCount;
    public string NetBatchTotal;
    public string CreditPurchaseCount;
    public string CreditPurchaseAmount;
    public string CreditReturnCount;
    public string CreditReturnAmount;
    public string DebitPurchaseCount;
    public string DebitPurchaseAmount;
    public string DebitReturnCount;
    public string DebitReturnAmount;
}
