/*
 * Plain data holders. BelviLixTransactionData carries the values the request builders read, with
 * Amount and Gratuity kept as text and parsed there, and Tax starting as "0.00". BelviLixData
 * holds card details.
 */
namespace ObdeRo.PI_BelviLix
{
    class BelviLixTransactionData
    {
        public string Amount;

        public string Tax = "0.00";


        public string InvoiceNo;

        public long RefNo;

        public string AuthCode;

        public string AcqRefData;

        public string ProcessData;

        public string RecordNo;

        public string CardholderName;

        public string Gratuity;

        public string CardToken;
    }

    class BelviLixData
    {
        public string CardHolderName;

        public string CardNo;

        public string ExpireDate;

        public string ZipCode;

        public string CardType;

        public string CardToken;

    }
}
